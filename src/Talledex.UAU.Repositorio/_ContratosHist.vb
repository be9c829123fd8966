' Maps the ContratosHist table onto an entity built on SqlClientEntity. Typed and string
' properties read and write the columns of the current recordset row. Nested clause classes
' register where, aggregate and join conditions on the base Query. Parameters and ColumnNames
' supply names and types to the clauses, the INSERT, UPDATE and DELETE builders, LoadByPrimaryKey
' and the join conditions. QuerySource, set to the table name in the constructor, is the table
' that generated statements and where conditions target. Rows move to and from ContratosHistInfo
' objects through AddNew, Insert, Alter, Delete and GetInfoData, and only WhereClauseReset,
' AggregateClauseReset and ClearJoinConditions remove registered conditions.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Base entity for the ContratosHist table. The concrete ContratosHist class derives from it.
''' </summary>
Public MustInherit Class _ContratosHist
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the query, one cached condition per column.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Stores the entity whose Query receives every condition this clause registers. The Where
        ''' property passes the owning entity itself, so the cached conditions held here and the
        ''' where list of that entity's Query always describe the same query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The TearOff instance holds nothing but a back reference to this clause, so creating it
        ''' once only saves allocations. The per-column properties of this class wrap it with a
        ''' cache. Reading TearOff's own properties directly registers a new condition on every
        ''' read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' TearOff is built lazily and stays for the life of this clause. WhereClauseReset
                ' does not touch it, because it keeps no conditions of its own.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers one condition through TearOff and caches it. Later reads return
        ''' that same object without adding another, until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_ContHist() As WhereParameter
            Get
                If _Empresa_ContHist_W Is Nothing Then
                    _Empresa_ContHist_W = TearOff.Empresa_ContHist
                End If
                Return _Empresa_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' Cod_ContHist is one of the three key columns listed by GetPrimaryKeyFields. Filtering a
        ''' single row by its key takes three reads here, Empresa_ContHist, Cod_ContHist and
        ''' Num_conthist. Those reads register three Equal conditions on the same query, one per key
        ''' column.
        ''' </summary>
        Public ReadOnly Property Cod_ContHist() As WhereParameter
            Get
                If _Cod_ContHist_W Is Nothing Then
                    _Cod_ContHist_W = TearOff.Cod_ContHist
                End If
                Return _Cod_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' The condition built for Obra_ContHist carries a VarChar parameter of size 5 from
        ''' Parameters. That is the same type and width the INSERT and UPDATE commands use for this
        ''' column.
        ''' </summary>
        Public ReadOnly Property Obra_ContHist() As WhereParameter
            Get
                If _Obra_ContHist_W Is Nothing Then
                    _Obra_ContHist_W = TearOff.Obra_ContHist
                End If
                Return _Obra_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' A second read returns the cached object, as it does for every column here. Any change a
        ''' caller makes to the returned object therefore applies to the one CodPes_ContHist
        ''' condition already registered, never to a second condition.
        ''' </summary>
        Public ReadOnly Property CodPes_ContHist() As WhereParameter
            Get
                If _CodPes_ContHist_W Is Nothing Then
                    _CodPes_ContHist_W = TearOff.CodPes_ContHist
                End If
                Return _CodPes_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Objeto_ContHist() As WhereParameter
            Get
                If _Objeto_ContHist_W Is Nothing Then
                    _Objeto_ContHist_W = TearOff.Objeto_ContHist
                End If
                Return _Objeto_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' DtCriacao_ContHist gets an Equal condition over a DateTime parameter. TearOff fixes the
        ''' operand when it creates the condition, and this class never assigns any other operand to
        ''' a where condition for any column.
        ''' </summary>
        Public ReadOnly Property DtCriacao_ContHist() As WhereParameter
            Get
                If _DtCriacao_ContHist_W Is Nothing Then
                    _DtCriacao_ContHist_W = TearOff.DtCriacao_ContHist
                End If
                Return _DtCriacao_ContHist_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_ContHist() As WhereParameter
            Get
                If _DtInicio_ContHist_W Is Nothing Then
                    _DtInicio_ContHist_W = TearOff.DtInicio_ContHist
                End If
                Return _DtInicio_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' DtInicio_ContHist and DtFim_ContHist are separate columns with separate cache fields.
        ''' Reading one of each registers two independent Equal conditions on the same query, not a
        ''' range over a single column.
        ''' </summary>
        Public ReadOnly Property DtFim_ContHist() As WhereParameter
            Get
                If _DtFim_ContHist_W Is Nothing Then
                    _DtFim_ContHist_W = TearOff.DtFim_ContHist
                End If
                Return _DtFim_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Quem_ContHist() As WhereParameter
            Get
                If _Quem_ContHist_W Is Nothing Then
                    _Quem_ContHist_W = TearOff.Quem_ContHist
                End If
                Return _Quem_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' The Situacao_ContHist condition is bound through a TinyInt parameter. That matches the
        ''' Byte range 0 to 255 of the typed Situacao_ContHist property.
        ''' </summary>
        Public ReadOnly Property Situacao_ContHist() As WhereParameter
            Get
                If _Situacao_ContHist_W Is Nothing Then
                    _Situacao_ContHist_W = TearOff.Situacao_ContHist
                End If
                Return _Situacao_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' Tipo_ContHist, a 5-character text column, and TipoCont_ContHist, a TinyInt column, are
        ''' unrelated fields with their own caches. Reading one never fills or clears the other's
        ''' cached condition.
        ''' </summary>
        Public ReadOnly Property Tipo_ContHist() As WhereParameter
            Get
                If _Tipo_ContHist_W Is Nothing Then
                    _Tipo_ContHist_W = TearOff.Tipo_ContHist
                End If
                Return _Tipo_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Estagio_ContHist() As WhereParameter
            Get
                If _Estagio_ContHist_W Is Nothing Then
                    _Estagio_ContHist_W = TearOff.Estagio_ContHist
                End If
                Return _Estagio_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' Obs_ContHist is bound as NText with the large size from Parameters. Its condition still
        ''' uses Equal, the only operand TearOff ever assigns.
        ''' </summary>
        Public ReadOnly Property Obs_ContHist() As WhereParameter
            Get
                If _Obs_ContHist_W Is Nothing Then
                    _Obs_ContHist_W = TearOff.Obs_ContHist
                End If
                Return _Obs_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Status_ContHist() As WhereParameter
            Get
                If _Status_ContHist_W Is Nothing Then
                    _Status_ContHist_W = TearOff.Status_ContHist
                End If
                Return _Status_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CondPag_ContHist() As WhereParameter
            Get
                If _CondPag_ContHist_W Is Nothing Then
                    _CondPag_ContHist_W = TearOff.CondPag_ContHist
                End If
                Return _CondPag_ContHist_W
            End Get
        End Property

        Public ReadOnly Property EndPag_ContHist() As WhereParameter
            Get
                If _EndPag_ContHist_W Is Nothing Then
                    _EndPag_ContHist_W = TearOff.EndPag_ContHist
                End If
                Return _EndPag_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CondEnt_ContHist() As WhereParameter
            Get
                If _CondEnt_ContHist_W Is Nothing Then
                    _CondEnt_ContHist_W = TearOff.CondEnt_ContHist
                End If
                Return _CondEnt_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' TipoPgto_ContHist and TipoEndPag_ContHist are both TinyInt columns with separate caches.
        ''' Filtering on both means reading both properties, which registers two conditions.
        ''' </summary>
        Public ReadOnly Property TipoPgto_ContHist() As WhereParameter
            Get
                If _TipoPgto_ContHist_W Is Nothing Then
                    _TipoPgto_ContHist_W = TearOff.TipoPgto_ContHist
                End If
                Return _TipoPgto_ContHist_W
            End Get
        End Property

        Public ReadOnly Property TipoEndPag_ContHist() As WhereParameter
            Get
                If _TipoEndPag_ContHist_W Is Nothing Then
                    _TipoEndPag_ContHist_W = TearOff.TipoEndPag_ContHist
                End If
                Return _TipoEndPag_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' Num_conthist is the third key column. Its lower-case spelling must be kept, because
        ''' ColumnNames, Parameters and the literal in GetPrimaryKeyFields all use that exact text.
        ''' </summary>
        Public ReadOnly Property Num_conthist() As WhereParameter
            Get
                If _Num_conthist_W Is Nothing Then
                    _Num_conthist_W = TearOff.Num_conthist
                End If
                Return _Num_conthist_W
            End Get
        End Property

        Public ReadOnly Property TipoCont_ContHist() As WhereParameter
            Get
                If _TipoCont_ContHist_W Is Nothing Then
                    _TipoCont_ContHist_W = TearOff.TipoCont_ContHist
                End If
                Return _TipoCont_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' EmpPaga_ContHist and EmpFatura_ContHist are both Int columns. Each has its own cached
        ''' condition, so the two are never merged into one.
        ''' </summary>
        Public ReadOnly Property EmpPaga_ContHist() As WhereParameter
            Get
                If _EmpPaga_ContHist_W Is Nothing Then
                    _EmpPaga_ContHist_W = TearOff.EmpPaga_ContHist
                End If
                Return _EmpPaga_ContHist_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_ContHist() As WhereParameter
            Get
                If _EmpFatura_ContHist_W Is Nothing Then
                    _EmpFatura_ContHist_W = TearOff.EmpFatura_ContHist
                End If
                Return _EmpFatura_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' TotalReaj_ContHist is the one column whose parameter is created from an ADO DataTypeEnum
        ''' value. Its condition therefore carries an adDouble parameter rather than a SqlDbType
        ''' one.
        ''' </summary>
        Public ReadOnly Property TotalReaj_ContHist() As WhereParameter
            Get
                If _TotalReaj_ContHist_W Is Nothing Then
                    _TotalReaj_ContHist_W = TearOff.TotalReaj_ContHist
                End If
                Return _TotalReaj_ContHist_W
            End Get
        End Property

        Public ReadOnly Property TipoServMat_ContHist() As WhereParameter
            Get
                If _TipoServMat_ContHist_W Is Nothing Then
                    _TipoServMat_ContHist_W = TearOff.TipoServMat_ContHist
                End If
                Return _TipoServMat_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' CasaDecQtde_ContHist and CasaDecPreco_ContHist are both TinyInt. Each gets its own Equal
        ''' condition the first time its property is read after construction or after a reset.
        ''' </summary>
        Public ReadOnly Property CasaDecQtde_ContHist() As WhereParameter
            Get
                If _CasaDecQtde_ContHist_W Is Nothing Then
                    _CasaDecQtde_ContHist_W = TearOff.CasaDecQtde_ContHist
                End If
                Return _CasaDecQtde_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ContHist() As WhereParameter
            Get
                If _CasaDecPreco_ContHist_W Is Nothing Then
                    _CasaDecPreco_ContHist_W = TearOff.CasaDecPreco_ContHist
                End If
                Return _CasaDecPreco_ContHist_W
            End Get
        End Property

        Public ReadOnly Property MotivoAlter_contHist() As WhereParameter
            Get
                If _MotivoAlter_contHist_W Is Nothing Then
                    _MotivoAlter_contHist_W = TearOff.MotivoAlter_contHist
                End If
                Return _MotivoAlter_contHist_W
            End Get
        End Property

        Public ReadOnly Property CarenciaBloqueioPrazo_conthist() As WhereParameter
            Get
                If _CarenciaBloqueioPrazo_conthist_W Is Nothing Then
                    _CarenciaBloqueioPrazo_conthist_W = TearOff.CarenciaBloqueioPrazo_conthist
                End If
                Return _CarenciaBloqueioPrazo_conthist_W
            End Get
        End Property

        ''' <summary>
        ''' AdiantParcial_contHist is the last cached column. Its condition wraps a Bit parameter,
        ''' matching the Boolean typed property of the same name.
        ''' </summary>
        Public ReadOnly Property AdiantParcial_contHist() As WhereParameter
            Get
                If _AdiantParcial_contHist_W Is Nothing Then
                    _AdiantParcial_contHist_W = TearOff.AdiantParcial_contHist
                End If
                Return _AdiantParcial_contHist_W
            End Get
        End Property

        ''' <summary>
        ''' Each cache field starts as Nothing, and the matching property reads Nothing as no
        ''' condition registered yet. There are thirty fields, one per column, and they line up one
        ''' to one with the thirty properties above and with the thirty assignments in
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_ContHist_W As WhereParameter = Nothing
        Private _Cod_ContHist_W As WhereParameter = Nothing
        Private _Obra_ContHist_W As WhereParameter = Nothing
        Private _CodPes_ContHist_W As WhereParameter = Nothing
        Private _Objeto_ContHist_W As WhereParameter = Nothing
        Private _DtCriacao_ContHist_W As WhereParameter = Nothing
        Private _DtInicio_ContHist_W As WhereParameter = Nothing
        Private _DtFim_ContHist_W As WhereParameter = Nothing
        Private _Quem_ContHist_W As WhereParameter = Nothing
        Private _Situacao_ContHist_W As WhereParameter = Nothing
        Private _Tipo_ContHist_W As WhereParameter = Nothing
        Private _Estagio_ContHist_W As WhereParameter = Nothing
        Private _Obs_ContHist_W As WhereParameter = Nothing
        Private _Status_ContHist_W As WhereParameter = Nothing
        Private _CondPag_ContHist_W As WhereParameter = Nothing
        Private _EndPag_ContHist_W As WhereParameter = Nothing
        Private _CondEnt_ContHist_W As WhereParameter = Nothing
        Private _TipoPgto_ContHist_W As WhereParameter = Nothing
        Private _TipoEndPag_ContHist_W As WhereParameter = Nothing
        Private _Num_conthist_W As WhereParameter = Nothing
        Private _TipoCont_ContHist_W As WhereParameter = Nothing
        Private _EmpPaga_ContHist_W As WhereParameter = Nothing
        Private _EmpFatura_ContHist_W As WhereParameter = Nothing
        Private _TotalReaj_ContHist_W As WhereParameter = Nothing
        Private _TipoServMat_ContHist_W As WhereParameter = Nothing
        Private _CasaDecQtde_ContHist_W As WhereParameter = Nothing
        Private _CasaDecPreco_ContHist_W As WhereParameter = Nothing
        Private _MotivoAlter_contHist_W As WhereParameter = Nothing
        Private _CarenciaBloqueioPrazo_conthist_W As WhereParameter = Nothing
        Private _AdiantParcial_contHist_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears every cached condition and also flushes the query's where list. Both steps are
        ''' needed. Clearing only the cache would leave the old conditions in the query. Flushing
        ''' only the query would leave the cached properties returning parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' All thirty cache fields must appear in this list. A field left out would keep
            ' returning a condition that the flush below has already removed from the query, so
            ' changes made through it would affect nothing.
            _Empresa_ContHist_W = Nothing
            _Cod_ContHist_W = Nothing
            _Obra_ContHist_W = Nothing
            _CodPes_ContHist_W = Nothing
            _Objeto_ContHist_W = Nothing
            _DtCriacao_ContHist_W = Nothing
            _DtInicio_ContHist_W = Nothing
            _DtFim_ContHist_W = Nothing
            _Quem_ContHist_W = Nothing
            _Situacao_ContHist_W = Nothing
            _Tipo_ContHist_W = Nothing
            _Estagio_ContHist_W = Nothing
            _Obs_ContHist_W = Nothing
            _Status_ContHist_W = Nothing
            _CondPag_ContHist_W = Nothing
            _EndPag_ContHist_W = Nothing
            _CondEnt_ContHist_W = Nothing
            _TipoPgto_ContHist_W = Nothing
            _TipoEndPag_ContHist_W = Nothing
            _Num_conthist_W = Nothing
            _TipoCont_ContHist_W = Nothing
            _EmpPaga_ContHist_W = Nothing
            _EmpFatura_ContHist_W = Nothing
            _TotalReaj_ContHist_W = Nothing
            _TipoServMat_ContHist_W = Nothing
            _CasaDecQtde_ContHist_W = Nothing
            _CasaDecPreco_ContHist_W = Nothing
            _MotivoAlter_contHist_W = Nothing
            _CarenciaBloqueioPrazo_conthist_W = Nothing
            _AdiantParcial_contHist_W = Nothing

            ' FlushWhereParameters acts on the Query's whole where list. It therefore also drops
            ' conditions added by reading TearOff directly, which have no cache field here to
            ' clear.
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor. Both this clause and its TearOff reach the Query and the
        ''' QuerySource only through this reference.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Adds a fresh condition to the query on every property read.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            ''' <summary>
            ''' TearOff keeps the clause rather than the entity and reads the clause's private
            ''' _entity on each property read. VB allows this because TearOffWhereParameter is
            ''' nested inside WhereClause.
            ''' </summary>
            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read builds a new Equal condition and registers it on the query. Reading this
            ''' twice adds two conditions. The cached Empresa_ContHist property on WhereClause adds
            ''' only one.
            ''' </summary>
            Public ReadOnly Property Empresa_ContHist() As WhereParameter

                Get
                    ' The condition is built from three parts: the column name constant, a
                    ' Parameter obtained from Parameters on this read, and the fixed Equal
                    ' operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ContHist, Parameters.Empresa_ContHist, WhereParameter.Operand.Equal)
                    ' AddWhereParemeter, spelled as the Query defines it, also receives
                    ' QuerySource. This ties the condition to the ContratosHist table name
                    ' assigned in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cod_ContHist() As WhereParameter

                Get
                    ' Reading Cod_ContHist here twice and then Where.Cod_ContHist once leaves
                    ' three Cod_ContHist conditions on the query. The cache on WhereClause starts
                    ' empty and adds its own condition through this same property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_ContHist, Parameters.Cod_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ContHist, Parameters.Obra_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_ContHist, Parameters.CodPes_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Objeto_ContHist, Parameters.Objeto_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCriacao_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCriacao_ContHist, Parameters.DtCriacao_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicio_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtInicio_ContHist, Parameters.DtInicio_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFim_ContHist, Parameters.DtFim_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quem_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_ContHist, Parameters.Quem_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Situacao_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Situacao_ContHist, Parameters.Situacao_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ContHist, Parameters.Tipo_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estagio_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Estagio_ContHist, Parameters.Estagio_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ContHist, Parameters.Obs_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_ContHist, Parameters.Status_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondPag_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPag_ContHist, Parameters.CondPag_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndPag_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EndPag_ContHist, Parameters.EndPag_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondEnt_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CondEnt_ContHist, Parameters.CondEnt_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPgto_ContHist, Parameters.TipoPgto_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEndPag_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEndPag_ContHist, Parameters.TipoEndPag_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_conthist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_conthist, Parameters.Num_conthist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCont_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCont_ContHist, Parameters.TipoCont_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpPaga_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpPaga_ContHist, Parameters.EmpPaga_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpFatura_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpFatura_ContHist, Parameters.EmpFatura_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotalReaj_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalReaj_ContHist, Parameters.TotalReaj_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoServMat_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoServMat_ContHist, Parameters.TipoServMat_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecQtde_ContHist, Parameters.CasaDecQtde_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_ContHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecPreco_ContHist, Parameters.CasaDecPreco_ContHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoAlter_contHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MotivoAlter_contHist, Parameters.MotivoAlter_contHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaBloqueioPrazo_conthist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaBloqueioPrazo_conthist, Parameters.CarenciaBloqueioPrazo_conthist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AdiantParcial_contHist() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AdiantParcial_contHist, Parameters.AdiantParcial_contHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning clause, used only to reach its entity's Query and QuerySource on each
            ''' property read.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Stays Nothing until TearOff is first read, then holds the single tear-off for this
        ''' clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class 

	''' <summary>
	''' One WhereClause per entity, so its cached conditions persist between reads until reset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' _whereClause is Nothing only until the first read. After that every caller of Where
			' shares one clause and therefore one set of cached conditions, so one caller's
			' conditions are visible to the next until WhereClauseReset runs.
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
    ''' Builds aggregate entries on the query, one cached entry per column.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Mirrors WhereClause. The entity given here is the one whose Query collects the aggregate
        ''' entries, and the Aggregate property passes the owning entity itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Same lazy creation as the where TearOff. The instance holds only a back reference to
        ''' this clause, and AggregateClauseReset leaves it in place.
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
        ''' The first read registers one entry through TearOff. Later reads return the cached one
        ''' until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_ContHist() As AggregateParameter
            Get
                If _Empresa_ContHist_W Is Nothing Then
                    _Empresa_ContHist_W = TearOff.Empresa_ContHist
                End If
                Return _Empresa_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' Cod_ContHist is a key column, but here it is handled like any other column: one cached
        ''' entry, added once through TearOff until the next reset.
        ''' </summary>
        Public ReadOnly Property Cod_ContHist() As AggregateParameter
            Get
                If _Cod_ContHist_W Is Nothing Then
                    _Cod_ContHist_W = TearOff.Cod_ContHist
                End If
                Return _Cod_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Obra_ContHist() As AggregateParameter
            Get
                If _Obra_ContHist_W Is Nothing Then
                    _Obra_ContHist_W = TearOff.Obra_ContHist
                End If
                Return _Obra_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CodPes_ContHist() As AggregateParameter
            Get
                If _CodPes_ContHist_W Is Nothing Then
                    _CodPes_ContHist_W = TearOff.CodPes_ContHist
                End If
                Return _CodPes_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Objeto_ContHist() As AggregateParameter
            Get
                If _Objeto_ContHist_W Is Nothing Then
                    _Objeto_ContHist_W = TearOff.Objeto_ContHist
                End If
                Return _Objeto_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' DtCriacao_ContHist gets an aggregate entry built on its DateTime parameter. A second
        ''' read returns that same entry instead of adding another one.
        ''' </summary>
        Public ReadOnly Property DtCriacao_ContHist() As AggregateParameter
            Get
                If _DtCriacao_ContHist_W Is Nothing Then
                    _DtCriacao_ContHist_W = TearOff.DtCriacao_ContHist
                End If
                Return _DtCriacao_ContHist_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_ContHist() As AggregateParameter
            Get
                If _DtInicio_ContHist_W Is Nothing Then
                    _DtInicio_ContHist_W = TearOff.DtInicio_ContHist
                End If
                Return _DtInicio_ContHist_W
            End Get
        End Property

        Public ReadOnly Property DtFim_ContHist() As AggregateParameter
            Get
                If _DtFim_ContHist_W Is Nothing Then
                    _DtFim_ContHist_W = TearOff.DtFim_ContHist
                End If
                Return _DtFim_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Quem_ContHist() As AggregateParameter
            Get
                If _Quem_ContHist_W Is Nothing Then
                    _Quem_ContHist_W = TearOff.Quem_ContHist
                End If
                Return _Quem_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Situacao_ContHist() As AggregateParameter
            Get
                If _Situacao_ContHist_W Is Nothing Then
                    _Situacao_ContHist_W = TearOff.Situacao_ContHist
                End If
                Return _Situacao_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ContHist() As AggregateParameter
            Get
                If _Tipo_ContHist_W Is Nothing Then
                    _Tipo_ContHist_W = TearOff.Tipo_ContHist
                End If
                Return _Tipo_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Estagio_ContHist() As AggregateParameter
            Get
                If _Estagio_ContHist_W Is Nothing Then
                    _Estagio_ContHist_W = TearOff.Estagio_ContHist
                End If
                Return _Estagio_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Obs_ContHist() As AggregateParameter
            Get
                If _Obs_ContHist_W Is Nothing Then
                    _Obs_ContHist_W = TearOff.Obs_ContHist
                End If
                Return _Obs_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Status_ContHist() As AggregateParameter
            Get
                If _Status_ContHist_W Is Nothing Then
                    _Status_ContHist_W = TearOff.Status_ContHist
                End If
                Return _Status_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CondPag_ContHist() As AggregateParameter
            Get
                If _CondPag_ContHist_W Is Nothing Then
                    _CondPag_ContHist_W = TearOff.CondPag_ContHist
                End If
                Return _CondPag_ContHist_W
            End Get
        End Property

        Public ReadOnly Property EndPag_ContHist() As AggregateParameter
            Get
                If _EndPag_ContHist_W Is Nothing Then
                    _EndPag_ContHist_W = TearOff.EndPag_ContHist
                End If
                Return _EndPag_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CondEnt_ContHist() As AggregateParameter
            Get
                If _CondEnt_ContHist_W Is Nothing Then
                    _CondEnt_ContHist_W = TearOff.CondEnt_ContHist
                End If
                Return _CondEnt_ContHist_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_ContHist() As AggregateParameter
            Get
                If _TipoPgto_ContHist_W Is Nothing Then
                    _TipoPgto_ContHist_W = TearOff.TipoPgto_ContHist
                End If
                Return _TipoPgto_ContHist_W
            End Get
        End Property

        Public ReadOnly Property TipoEndPag_ContHist() As AggregateParameter
            Get
                If _TipoEndPag_ContHist_W Is Nothing Then
                    _TipoEndPag_ContHist_W = TearOff.TipoEndPag_ContHist
                End If
                Return _TipoEndPag_ContHist_W
            End Get
        End Property

        Public ReadOnly Property Num_conthist() As AggregateParameter
            Get
                If _Num_conthist_W Is Nothing Then
                    _Num_conthist_W = TearOff.Num_conthist
                End If
                Return _Num_conthist_W
            End Get
        End Property

        Public ReadOnly Property TipoCont_ContHist() As AggregateParameter
            Get
                If _TipoCont_ContHist_W Is Nothing Then
                    _TipoCont_ContHist_W = TearOff.TipoCont_ContHist
                End If
                Return _TipoCont_ContHist_W
            End Get
        End Property

        Public ReadOnly Property EmpPaga_ContHist() As AggregateParameter
            Get
                If _EmpPaga_ContHist_W Is Nothing Then
                    _EmpPaga_ContHist_W = TearOff.EmpPaga_ContHist
                End If
                Return _EmpPaga_ContHist_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_ContHist() As AggregateParameter
            Get
                If _EmpFatura_ContHist_W Is Nothing Then
                    _EmpFatura_ContHist_W = TearOff.EmpFatura_ContHist
                End If
                Return _EmpFatura_ContHist_W
            End Get
        End Property

        ''' <summary>
        ''' TotalReaj_ContHist is the column whose entry carries the parameter built from
        ''' DataTypeEnum.adDouble. Every other column's entry carries a SqlDbType-based parameter.
        ''' </summary>
        Public ReadOnly Property TotalReaj_ContHist() As AggregateParameter
            Get
                If _TotalReaj_ContHist_W Is Nothing Then
                    _TotalReaj_ContHist_W = TearOff.TotalReaj_ContHist
                End If
                Return _TotalReaj_ContHist_W
            End Get
        End Property

        Public ReadOnly Property TipoServMat_ContHist() As AggregateParameter
            Get
                If _TipoServMat_ContHist_W Is Nothing Then
                    _TipoServMat_ContHist_W = TearOff.TipoServMat_ContHist
                End If
                Return _TipoServMat_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_ContHist() As AggregateParameter
            Get
                If _CasaDecQtde_ContHist_W Is Nothing Then
                    _CasaDecQtde_ContHist_W = TearOff.CasaDecQtde_ContHist
                End If
                Return _CasaDecQtde_ContHist_W
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ContHist() As AggregateParameter
            Get
                If _CasaDecPreco_ContHist_W Is Nothing Then
                    _CasaDecPreco_ContHist_W = TearOff.CasaDecPreco_ContHist
                End If
                Return _CasaDecPreco_ContHist_W
            End Get
        End Property

        Public ReadOnly Property MotivoAlter_contHist() As AggregateParameter
            Get
                If _MotivoAlter_contHist_W Is Nothing Then
                    _MotivoAlter_contHist_W = TearOff.MotivoAlter_contHist
                End If
                Return _MotivoAlter_contHist_W
            End Get
        End Property

        Public ReadOnly Property CarenciaBloqueioPrazo_conthist() As AggregateParameter
            Get
                If _CarenciaBloqueioPrazo_conthist_W Is Nothing Then
                    _CarenciaBloqueioPrazo_conthist_W = TearOff.CarenciaBloqueioPrazo_conthist
                End If
                Return _CarenciaBloqueioPrazo_conthist_W
            End Get
        End Property

        ''' <summary>
        ''' The last column's entry wraps the Bit parameter. Like every property of this class, the
        ''' first read registers it and later reads only return it.
        ''' </summary>
        Public ReadOnly Property AdiantParcial_contHist() As AggregateParameter
            Get
                If _AdiantParcial_contHist_W Is Nothing Then
                    _AdiantParcial_contHist_W = TearOff.AdiantParcial_contHist
                End If
                Return _AdiantParcial_contHist_W
            End Get
        End Property

        ''' <summary>
        ''' Thirty cache fields, one per column. Each is Nothing until its property is first read,
        ''' and Nothing again after AggregateClauseReset.
        ''' </summary>
        Private _Empresa_ContHist_W As AggregateParameter = Nothing
        Private _Cod_ContHist_W As AggregateParameter = Nothing
        Private _Obra_ContHist_W As AggregateParameter = Nothing
        Private _CodPes_ContHist_W As AggregateParameter = Nothing
        Private _Objeto_ContHist_W As AggregateParameter = Nothing
        Private _DtCriacao_ContHist_W As AggregateParameter = Nothing
        Private _DtInicio_ContHist_W As AggregateParameter = Nothing
        Private _DtFim_ContHist_W As AggregateParameter = Nothing
        Private _Quem_ContHist_W As AggregateParameter = Nothing
        Private _Situacao_ContHist_W As AggregateParameter = Nothing
        Private _Tipo_ContHist_W As AggregateParameter = Nothing
        Private _Estagio_ContHist_W As AggregateParameter = Nothing
        Private _Obs_ContHist_W As AggregateParameter = Nothing
        Private _Status_ContHist_W As AggregateParameter = Nothing
        Private _CondPag_ContHist_W As AggregateParameter = Nothing
        Private _EndPag_ContHist_W As AggregateParameter = Nothing
        Private _CondEnt_ContHist_W As AggregateParameter = Nothing
        Private _TipoPgto_ContHist_W As AggregateParameter = Nothing
        Private _TipoEndPag_ContHist_W As AggregateParameter = Nothing
        Private _Num_conthist_W As AggregateParameter = Nothing
        Private _TipoCont_ContHist_W As AggregateParameter = Nothing
        Private _EmpPaga_ContHist_W As AggregateParameter = Nothing
        Private _EmpFatura_ContHist_W As AggregateParameter = Nothing
        Private _TotalReaj_ContHist_W As AggregateParameter = Nothing
        Private _TipoServMat_ContHist_W As AggregateParameter = Nothing
        Private _CasaDecQtde_ContHist_W As AggregateParameter = Nothing
        Private _CasaDecPreco_ContHist_W As AggregateParameter = Nothing
        Private _MotivoAlter_contHist_W As AggregateParameter = Nothing
        Private _CarenciaBloqueioPrazo_conthist_W As AggregateParameter = Nothing
        Private _AdiantParcial_contHist_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list. Both are needed for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' A field missing from this list would keep returning an entry that
            ' FlushAggregateParameters has already removed from the query.
            _Empresa_ContHist_W = Nothing
            _Cod_ContHist_W = Nothing
            _Obra_ContHist_W = Nothing
            _CodPes_ContHist_W = Nothing
            _Objeto_ContHist_W = Nothing
            _DtCriacao_ContHist_W = Nothing
            _DtInicio_ContHist_W = Nothing
            _DtFim_ContHist_W = Nothing
            _Quem_ContHist_W = Nothing
            _Situacao_ContHist_W = Nothing
            _Tipo_ContHist_W = Nothing
            _Estagio_ContHist_W = Nothing
            _Obs_ContHist_W = Nothing
            _Status_ContHist_W = Nothing
            _CondPag_ContHist_W = Nothing
            _EndPag_ContHist_W = Nothing
            _CondEnt_ContHist_W = Nothing
            _TipoPgto_ContHist_W = Nothing
            _TipoEndPag_ContHist_W = Nothing
            _Num_conthist_W = Nothing
            _TipoCont_ContHist_W = Nothing
            _EmpPaga_ContHist_W = Nothing
            _EmpFatura_ContHist_W = Nothing
            _TotalReaj_ContHist_W = Nothing
            _TipoServMat_ContHist_W = Nothing
            _CasaDecQtde_ContHist_W = Nothing
            _CasaDecPreco_ContHist_W = Nothing
            _MotivoAlter_contHist_W = Nothing
            _CarenciaBloqueioPrazo_conthist_W = Nothing
            _AdiantParcial_contHist_W = Nothing

            ' The flush clears every aggregate entry on the Query. That includes entries added
            ' directly through TearOff, which have no cache field to reset.
            _entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Reference to the entity passed to the constructor. The TearOff reaches it through the
        ''' clause.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Adds a fresh aggregate entry to the query on every property read.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Like the where tear-off, this class reads the clause's private _entity. VB allows
            ''' that because the class is nested inside AggregateClause.
            ''' </summary>
            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub
        
		
            Public ReadOnly Property Empresa_ContHist() As AggregateParameter

                Get
                    ' Aggregate entries carry no operand and are added without the query source.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ContHist, Parameters.Empresa_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cod_ContHist() As AggregateParameter

                Get
                    ' Every read of a tear-off property adds a new entry. Two reads of
                    ' Cod_ContHist here leave two Cod_ContHist entries on the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_ContHist, Parameters.Cod_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ContHist, Parameters.Obra_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_ContHist, Parameters.CodPes_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Objeto_ContHist, Parameters.Objeto_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCriacao_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCriacao_ContHist, Parameters.DtCriacao_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicio_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicio_ContHist, Parameters.DtInicio_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFim_ContHist, Parameters.DtFim_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quem_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_ContHist, Parameters.Quem_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Situacao_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Situacao_ContHist, Parameters.Situacao_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ContHist, Parameters.Tipo_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estagio_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Estagio_ContHist, Parameters.Estagio_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ContHist, Parameters.Obs_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_ContHist, Parameters.Status_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondPag_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_ContHist, Parameters.CondPag_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndPag_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EndPag_ContHist, Parameters.EndPag_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondEnt_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondEnt_ContHist, Parameters.CondEnt_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPgto_ContHist, Parameters.TipoPgto_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEndPag_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEndPag_ContHist, Parameters.TipoEndPag_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_conthist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_conthist, Parameters.Num_conthist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCont_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCont_ContHist, Parameters.TipoCont_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpPaga_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpPaga_ContHist, Parameters.EmpPaga_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpFatura_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpFatura_ContHist, Parameters.EmpFatura_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotalReaj_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalReaj_ContHist, Parameters.TotalReaj_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoServMat_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoServMat_ContHist, Parameters.TipoServMat_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecQtde_ContHist, Parameters.CasaDecQtde_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_ContHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecPreco_ContHist, Parameters.CasaDecPreco_ContHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoAlter_contHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MotivoAlter_contHist, Parameters.MotivoAlter_contHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaBloqueioPrazo_conthist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaBloqueioPrazo_conthist, Parameters.CarenciaBloqueioPrazo_conthist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AdiantParcial_contHist() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AdiantParcial_contHist, Parameters.AdiantParcial_contHist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

				
            ''' <summary>
            ''' The owning clause, used on each read to reach its entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Created on the first TearOff read and kept for this clause's lifetime.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created lazily with Me, like Where. The same AggregateClause and its cached entries
            ' serve every later read of Aggregate on this entity.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause as AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds a new command on each call, so parameters from an earlier insert are never carried
    ''' over. The column list comes from the parameter names, not from ColumnNames, so the two must
    ''' keep the same spelling.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' The command is created from CommandClass and used through the Command type. It starts
        ' with no text and no parameters.
        Dim cmd As Command = New CommandClass()
        Dim columns As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

        ' adCmdText marks CommandText as plain SQL text, which the INSERT statement built below
        ' is.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameters must be appended before the loop, because the loop reads them to build the
        ' column and placeholder lists. Calling CreateParameters afterwards would produce an
        ' INSERT with nothing between its parentheses.
        Me.CreateParameters(cmd)

        ' Each column name is the parameter name with "@" removed, so every parameter name must
        ' equal its column name. For example, "@Obs_ContHist" becomes [Obs_ContHist].
        For Each param As Parameter In cmd.Parameters
            columns.Append("[")
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            ' The loop adds one question mark per parameter. With the thirty parameters from
            ' CreateParameters, the VALUES list holds thirty placeholders and the column list
            ' holds thirty bracketed names.
            values.Append("?,")
        Next

        ' The column list and the "?" list come from the same loop over the same parameters, so
        ' they share one order. Each positional "?" therefore binds to its column. ToString(0,
        ' Length - 1) drops the trailing comma. CreateParameters always appends 30 parameters, so
        ' neither builder is empty. With two parameters the result is
        ' "([Empresa_ContHist],[Cod_ContHist]) VALUES (?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
            Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        ' Returns the command with its thirty parameters appended. This method sets no parameter
        ' values.
        Return cmd
    End Function
    ''' <summary>
    ''' Appends the same thirty parameters as the insert. The base GetSQLUpdate then produces the
    ''' statement text from that collection, so the update sees exactly the columns the insert
    ''' writes.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()

        ' The text produced by GetSQLUpdate is run as plain SQL, like the insert and delete texts.
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' The update text is built from the full parameter list made by CreateParameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
    ''' <summary>
    ''' Builds a parameterised DELETE for one row, binding only the three key columns. The other
    ''' twenty-seven parameters from CreateParameters are never appended to this command.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As StringBuilder = New StringBuilder

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the three key parameters are bound for a delete, in the same order LoadByPrimaryKey
        ' adds its key values.
        cmd.Parameters.Append(Parameters.Empresa_ContHist)
        cmd.Parameters.Append(Parameters.Cod_ContHist)
        cmd.Parameters.Append(Parameters.Num_conthist)

        ' The text produced from the bound parameters comes first, and the DELETE statement is
        ' appended after it in the same command text.
        cmd.CommandText =  UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' GetWherePrimaryKey supplies the condition on the key columns. QuerySource is wrapped in
        ' brackets here, as in the INSERT and in LoadByPrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order is the column order of the INSERT and its placeholders. Adding or moving a
    ''' parameter here changes both together.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        ' Each read of a Parameters property calls CriaADODBAParameter again, so this method makes
        ' thirty such calls and appends each result. The key parameters Empresa_ContHist and
        ' Cod_ContHist come first.
        cmd.Parameters.Append(Parameters.Empresa_ContHist)
        cmd.Parameters.Append(Parameters.Cod_ContHist)
        cmd.Parameters.Append(Parameters.Obra_ContHist)
        cmd.Parameters.Append(Parameters.CodPes_ContHist)
        cmd.Parameters.Append(Parameters.Objeto_ContHist)
        cmd.Parameters.Append(Parameters.DtCriacao_ContHist)
        cmd.Parameters.Append(Parameters.DtInicio_ContHist)
        cmd.Parameters.Append(Parameters.DtFim_ContHist)
        cmd.Parameters.Append(Parameters.Quem_ContHist)
        cmd.Parameters.Append(Parameters.Situacao_ContHist)
        cmd.Parameters.Append(Parameters.Tipo_ContHist)
        cmd.Parameters.Append(Parameters.Estagio_ContHist)
        cmd.Parameters.Append(Parameters.Obs_ContHist)
        cmd.Parameters.Append(Parameters.Status_ContHist)
        cmd.Parameters.Append(Parameters.CondPag_ContHist)
        cmd.Parameters.Append(Parameters.EndPag_ContHist)
        cmd.Parameters.Append(Parameters.CondEnt_ContHist)
        cmd.Parameters.Append(Parameters.TipoPgto_ContHist)
        cmd.Parameters.Append(Parameters.TipoEndPag_ContHist)
        ' Num_conthist is appended twentieth, between TipoEndPag_ContHist and TipoCont_ContHist.
        ' It is therefore the twentieth column name and the twentieth placeholder of the INSERT.
        cmd.Parameters.Append(Parameters.Num_conthist)
        cmd.Parameters.Append(Parameters.TipoCont_ContHist)
        cmd.Parameters.Append(Parameters.EmpPaga_ContHist)
        cmd.Parameters.Append(Parameters.EmpFatura_ContHist)
        cmd.Parameters.Append(Parameters.TotalReaj_ContHist)
        cmd.Parameters.Append(Parameters.TipoServMat_ContHist)
        cmd.Parameters.Append(Parameters.CasaDecQtde_ContHist)
        cmd.Parameters.Append(Parameters.CasaDecPreco_ContHist)
        cmd.Parameters.Append(Parameters.MotivoAlter_contHist)
        cmd.Parameters.Append(Parameters.CarenciaBloqueioPrazo_conthist)
        ' AdiantParcial_contHist is appended last, so it becomes the last column and the last
        ' placeholder. A column appended after it extends both INSERT lists at the end.
        cmd.Parameters.Append(Parameters.AdiantParcial_contHist)

    End Sub

    ''' <summary>
    ''' The keys are listed here as Cod, Empresa, Num. GetDeleteCommand and LoadByPrimaryKey add
    ''' their key parameters as Empresa, Cod, Num. These names must match ColumnNames exactly,
    ''' including the lower-case conthist of Num_conthist.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' New String(2) has upper bound 2, so the array holds all three key columns.
        Return New String(2) {"Cod_ContHist", "Empresa_ContHist", "Num_conthist"}

    End Function

#Region "Parameters"
	''' <summary>
	''' Builds the typed parameter for each column; the sizes follow the column widths.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
		
		Public Shared ReadOnly Property Empresa_ContHist() As Parameter
			Get
				' SmallInt holds -32768 to 32767, matching the Int16 property for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ContHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' Fixed-width types such as Int pass 0 as the size. Only the VarChar columns and
		''' Obs_ContHist pass a non-zero size together with a SqlDbType.
		''' </summary>
		Public Shared ReadOnly Property Cod_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_ContHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_ContHist() As Parameter
			Get
				' The size is the column's character width. Obra_ContHist takes at most 5
				' characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ContHist", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' CodPes_ContHist is an Int parameter, matching its Integer typed property.
		''' </summary>
		Public Shared ReadOnly Property CodPes_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_ContHist", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Objeto_ContHist takes at most 150 characters. The same width applies wherever this
		''' parameter is used: commands, where conditions, aggregate entries and join conditions.
		''' </summary>
		Public Shared ReadOnly Property Objeto_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Objeto_ContHist", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property DtCriacao_ContHist() As Parameter
			Get
				' DateTime parameters pass size 0. DtCriacao_ContHist, DtInicio_ContHist and
				' DtFim_ContHist share this form and map to DateTime typed properties.
				Return UAUADODBUtil.CriaADODBAParameter("@DtCriacao_ContHist", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtInicio_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtInicio_ContHist", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtFim_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtFim_ContHist", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Quem_ContHist() As Parameter
			Get
				' Quem_ContHist takes at most 8 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_ContHist", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Situacao_ContHist() As Parameter
			Get
				' TinyInt holds 0 to 255, matching the Byte property for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@Situacao_ContHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_ContHist() As Parameter
			Get
				' Tipo_ContHist and Estagio_ContHist are 5-character VarChar columns, the same
				' width as Obra_ContHist.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ContHist", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Estagio_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Estagio_ContHist", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_ContHist() As Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest character count an ntext column holds.
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_ContHist", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Status_ContHist() As Parameter
			Get
				' Status_ContHist, TipoPgto_ContHist, TipoEndPag_ContHist, TipoCont_ContHist,
				' CasaDecQtde_ContHist and CasaDecPreco_ContHist are all TinyInt, like
				' Situacao_ContHist. Each is read through a Byte property.
				Return UAUADODBUtil.CriaADODBAParameter("@Status_ContHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CondPag_ContHist() As Parameter
			Get
				' CondPag_ContHist and CondEnt_ContHist are the widest VarChar columns, at 1000
				' characters each.
				Return UAUADODBUtil.CriaADODBAParameter("@CondPag_ContHist", SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property EndPag_ContHist() As Parameter
			Get
				' EndPag_ContHist has the same 150-character width as Objeto_ContHist.
				Return UAUADODBUtil.CriaADODBAParameter("@EndPag_ContHist", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property CondEnt_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CondEnt_ContHist", SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPgto_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_ContHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEndPag_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEndPag_ContHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_conthist() As Parameter
			Get
				' Num_conthist is Int, as is the key column Cod_ContHist. Empresa_ContHist, the
				' remaining key column, is SmallInt.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_conthist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoCont_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCont_ContHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpPaga_ContHist() As Parameter
			Get
				' EmpPaga_ContHist and EmpFatura_ContHist are Int columns, read through Integer
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpPaga_ContHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpFatura_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpFatura_ContHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TotalReaj_ContHist() As Parameter
			Get
				' Unlike the others, this parameter is created from an ADO DataTypeEnum value with
				' two numeric arguments instead of a SqlDbType and a size.
				Return UAUADODBUtil.CriaADODBAParameter("@TotalReaj_ContHist", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property TipoServMat_ContHist() As Parameter
			Get
				' TipoServMat_ContHist is SmallInt, like Empresa_ContHist, and maps to an Int16
				' property.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoServMat_ContHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CasaDecQtde_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_ContHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CasaDecPreco_ContHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_ContHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property MotivoAlter_contHist() As Parameter
			Get
				' MotivoAlter_contHist takes at most 200 characters. Its name is spelled with
				' lower-case contHist.
				Return UAUADODBUtil.CriaADODBAParameter("@MotivoAlter_contHist", SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property CarenciaBloqueioPrazo_conthist() As Parameter
			Get
				' CarenciaBloqueioPrazo_conthist is Int and maps to an Integer property.
				Return UAUADODBUtil.CriaADODBAParameter("@CarenciaBloqueioPrazo_conthist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AdiantParcial_contHist() As Parameter
			Get
				' Bit maps to the Boolean property AdiantParcial_contHist.
				Return UAUADODBUtil.CriaADODBAParameter("@AdiantParcial_contHist", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "Column Names"
    ''' <summary>
    ''' ComClass exposes the names as COM properties, because ColumnNames is hidden from COM and its
    ''' constants cannot be read there.
    ''' </summary>
    <ComClass()> Public Class ContratosHistColumnNames
			
        ''' <summary>
        ''' Each property returns the ColumnNames constant rather than its own literal. The names
        ''' COM callers see therefore cannot differ from the names the rest of the class uses.
        ''' </summary>
        Public ReadOnly Property Empresa_ContHist() As String
            Get
                Return ColumnNames.Empresa_ContHist
            End Get
        End Property

        Public ReadOnly Property Cod_ContHist() As String
            Get
                Return ColumnNames.Cod_ContHist
            End Get
        End Property

        Public ReadOnly Property Obra_ContHist() As String
            Get
                Return ColumnNames.Obra_ContHist
            End Get
        End Property

        Public ReadOnly Property CodPes_ContHist() As String
            Get
                Return ColumnNames.CodPes_ContHist
            End Get
        End Property

        Public ReadOnly Property Objeto_ContHist() As String
            Get
                Return ColumnNames.Objeto_ContHist
            End Get
        End Property

        Public ReadOnly Property DtCriacao_ContHist() As String
            Get
                Return ColumnNames.DtCriacao_ContHist
            End Get
        End Property

        Public ReadOnly Property DtInicio_ContHist() As String
            Get
                Return ColumnNames.DtInicio_ContHist
            End Get
        End Property

        Public ReadOnly Property DtFim_ContHist() As String
            Get
                Return ColumnNames.DtFim_ContHist
            End Get
        End Property

        Public ReadOnly Property Quem_ContHist() As String
            Get
                Return ColumnNames.Quem_ContHist
            End Get
        End Property

        Public ReadOnly Property Situacao_ContHist() As String
            Get
                Return ColumnNames.Situacao_ContHist
            End Get
        End Property

        Public ReadOnly Property Tipo_ContHist() As String
            Get
                Return ColumnNames.Tipo_ContHist
            End Get
        End Property

        Public ReadOnly Property Estagio_ContHist() As String
            Get
                Return ColumnNames.Estagio_ContHist
            End Get
        End Property

        Public ReadOnly Property Obs_ContHist() As String
            Get
                Return ColumnNames.Obs_ContHist
            End Get
        End Property

        Public ReadOnly Property Status_ContHist() As String
            Get
                Return ColumnNames.Status_ContHist
            End Get
        End Property

        Public ReadOnly Property CondPag_ContHist() As String
            Get
                Return ColumnNames.CondPag_ContHist
            End Get
        End Property

        Public ReadOnly Property EndPag_ContHist() As String
            Get
                Return ColumnNames.EndPag_ContHist
            End Get
        End Property

        Public ReadOnly Property CondEnt_ContHist() As String
            Get
                Return ColumnNames.CondEnt_ContHist
            End Get
        End Property

        Public ReadOnly Property TipoPgto_ContHist() As String
            Get
                Return ColumnNames.TipoPgto_ContHist
            End Get
        End Property

        Public ReadOnly Property TipoEndPag_ContHist() As String
            Get
                Return ColumnNames.TipoEndPag_ContHist
            End Get
        End Property

        Public ReadOnly Property Num_conthist() As String
            Get
                Return ColumnNames.Num_conthist
            End Get
        End Property

        Public ReadOnly Property TipoCont_ContHist() As String
            Get
                Return ColumnNames.TipoCont_ContHist
            End Get
        End Property

        Public ReadOnly Property EmpPaga_ContHist() As String
            Get
                Return ColumnNames.EmpPaga_ContHist
            End Get
        End Property

        Public ReadOnly Property EmpFatura_ContHist() As String
            Get
                Return ColumnNames.EmpFatura_ContHist
            End Get
        End Property

        Public ReadOnly Property TotalReaj_ContHist() As String
            Get
                Return ColumnNames.TotalReaj_ContHist
            End Get
        End Property

        Public ReadOnly Property TipoServMat_ContHist() As String
            Get
                Return ColumnNames.TipoServMat_ContHist
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_ContHist() As String
            Get
                Return ColumnNames.CasaDecQtde_ContHist
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ContHist() As String
            Get
                Return ColumnNames.CasaDecPreco_ContHist
            End Get
        End Property

        Public ReadOnly Property MotivoAlter_contHist() As String
            Get
                Return ColumnNames.MotivoAlter_contHist
            End Get
        End Property

        Public ReadOnly Property CarenciaBloqueioPrazo_conthist() As String
            Get
                Return ColumnNames.CarenciaBloqueioPrazo_conthist
            End Get
        End Property

        Public ReadOnly Property AdiantParcial_contHist() As String
            Get
                Return ColumnNames.AdiantParcial_contHist
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants equal the table's column names and the parameter names without "@". Join and
    ''' where conditions key on them.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames 
		
        ''' <summary>
        ''' These are constants, so VB compiles their values into every caller. They are listed in
        ''' CreateParameters order, but only the order in CreateParameters affects any statement.
        ''' </summary>
        Public Const Empresa_ContHist As String = "Empresa_ContHist"
        Public Const Cod_ContHist As String = "Cod_ContHist"
        Public Const Obra_ContHist As String = "Obra_ContHist"
        Public Const CodPes_ContHist As String = "CodPes_ContHist"
        Public Const Objeto_ContHist As String = "Objeto_ContHist"
        Public Const DtCriacao_ContHist As String = "DtCriacao_ContHist"
        Public Const DtInicio_ContHist As String = "DtInicio_ContHist"
        Public Const DtFim_ContHist As String = "DtFim_ContHist"
        Public Const Quem_ContHist As String = "Quem_ContHist"
        Public Const Situacao_ContHist As String = "Situacao_ContHist"
        Public Const Tipo_ContHist As String = "Tipo_ContHist"
        Public Const Estagio_ContHist As String = "Estagio_ContHist"
        Public Const Obs_ContHist As String = "Obs_ContHist"
        Public Const Status_ContHist As String = "Status_ContHist"
        Public Const CondPag_ContHist As String = "CondPag_ContHist"
        Public Const EndPag_ContHist As String = "EndPag_ContHist"
        Public Const CondEnt_ContHist As String = "CondEnt_ContHist"
        Public Const TipoPgto_ContHist As String = "TipoPgto_ContHist"
        Public Const TipoEndPag_ContHist As String = "TipoEndPag_ContHist"
        ''' <summary>
        ''' The key column spelled with lower-case conthist. GetPrimaryKeyFields repeats this
        ''' spelling as a literal instead of using the constant, so a rename here must be made there
        ''' too.
        ''' </summary>
        Public Const Num_conthist As String = "Num_conthist"
        Public Const TipoCont_ContHist As String = "TipoCont_ContHist"
        Public Const EmpPaga_ContHist As String = "EmpPaga_ContHist"
        Public Const EmpFatura_ContHist As String = "EmpFatura_ContHist"
        Public Const TotalReaj_ContHist As String = "TotalReaj_ContHist"
        Public Const TipoServMat_ContHist As String = "TipoServMat_ContHist"
        Public Const CasaDecQtde_ContHist As String = "CasaDecQtde_ContHist"
        Public Const CasaDecPreco_ContHist As String = "CasaDecPreco_ContHist"
        ''' <summary>
        ''' GetInfoData passes string literals such as "MotivoAlter_contHist" to IsColumnNull
        ''' instead of these constants. Renaming a constant here leaves those literals unchanged.
        ''' </summary>
        Public Const MotivoAlter_contHist As String = "MotivoAlter_contHist"
        Public Const CarenciaBloqueioPrazo_conthist As String = "CarenciaBloqueioPrazo_conthist"
        Public Const AdiantParcial_contHist As String = "AdiantParcial_contHist"

    End Class

#End Region	

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. The typed properties hand the slot and the column name to
        ''' GetField whenever a column is read or written.
        ''' </summary>
        Private _Empresa_ContHist As UAUADODB.Field
        Private _Cod_ContHist As UAUADODB.Field
        Private _Obra_ContHist As UAUADODB.Field
        Private _CodPes_ContHist As UAUADODB.Field
        Private _Objeto_ContHist As UAUADODB.Field
        Private _DtCriacao_ContHist As UAUADODB.Field
        Private _DtInicio_ContHist As UAUADODB.Field
        Private _DtFim_ContHist As UAUADODB.Field
        Private _Quem_ContHist As UAUADODB.Field
        Private _Situacao_ContHist As UAUADODB.Field
        Private _Tipo_ContHist As UAUADODB.Field
        Private _Estagio_ContHist As UAUADODB.Field
        Private _Obs_ContHist As UAUADODB.Field
        Private _Status_ContHist As UAUADODB.Field
        Private _CondPag_ContHist As UAUADODB.Field
        Private _EndPag_ContHist As UAUADODB.Field
        Private _CondEnt_ContHist As UAUADODB.Field
        Private _TipoPgto_ContHist As UAUADODB.Field
        Private _TipoEndPag_ContHist As UAUADODB.Field
        Private _Num_conthist As UAUADODB.Field
        Private _TipoCont_ContHist As UAUADODB.Field
        Private _EmpPaga_ContHist As UAUADODB.Field
        Private _EmpFatura_ContHist As UAUADODB.Field
        Private _TotalReaj_ContHist As UAUADODB.Field
        Private _TipoServMat_ContHist As UAUADODB.Field
        Private _CasaDecQtde_ContHist As UAUADODB.Field
        Private _CasaDecPreco_ContHist As UAUADODB.Field
        Private _MotivoAlter_contHist As UAUADODB.Field
        Private _CarenciaBloqueioPrazo_conthist As UAUADODB.Field
        Private _AdiantParcial_contHist As UAUADODB.Field

        ''' <summary>
        ''' Plain get and set with no logic. Whatever GetField does with a slot happens in the base
        ''' class.
        ''' </summary>
        Public Property Empresa_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Empresa_ContHist = Value
            End Set
            Get
                Return _Empresa_ContHist
            End Get
        End Property

        Public Property Cod_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Cod_ContHist = Value
            End Set
            Get
                Return _Cod_ContHist
            End Get
        End Property

        Public Property Obra_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Obra_ContHist = Value
            End Set
            Get
                Return _Obra_ContHist
            End Get
        End Property

        Public Property CodPes_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _CodPes_ContHist = Value
            End Set
            Get
                Return _CodPes_ContHist
            End Get
        End Property

        Public Property Objeto_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Objeto_ContHist = Value
            End Set
            Get
                Return _Objeto_ContHist
            End Get
        End Property

        Public Property DtCriacao_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _DtCriacao_ContHist = Value
            End Set
            Get
                Return _DtCriacao_ContHist
            End Get
        End Property

        Public Property DtInicio_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _DtInicio_ContHist = Value
            End Set
            Get
                Return _DtInicio_ContHist
            End Get
        End Property

        Public Property DtFim_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _DtFim_ContHist = Value
            End Set
            Get
                Return _DtFim_ContHist
            End Get
        End Property

        Public Property Quem_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Quem_ContHist = Value
            End Set
            Get
                Return _Quem_ContHist
            End Get
        End Property

        Public Property Situacao_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Situacao_ContHist = Value
            End Set
            Get
                Return _Situacao_ContHist
            End Get
        End Property

        Public Property Tipo_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Tipo_ContHist = Value
            End Set
            Get
                Return _Tipo_ContHist
            End Get
        End Property

        Public Property Estagio_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Estagio_ContHist = Value
            End Set
            Get
                Return _Estagio_ContHist
            End Get
        End Property

        Public Property Obs_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Obs_ContHist = Value
            End Set
            Get
                Return _Obs_ContHist
            End Get
        End Property

        Public Property Status_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Status_ContHist = Value
            End Set
            Get
                Return _Status_ContHist
            End Get
        End Property

        Public Property CondPag_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _CondPag_ContHist = Value
            End Set
            Get
                Return _CondPag_ContHist
            End Get
        End Property

        Public Property EndPag_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _EndPag_ContHist = Value
            End Set
            Get
                Return _EndPag_ContHist
            End Get
        End Property

        Public Property CondEnt_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _CondEnt_ContHist = Value
            End Set
            Get
                Return _CondEnt_ContHist
            End Get
        End Property

        Public Property TipoPgto_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _TipoPgto_ContHist = Value
            End Set
            Get
                Return _TipoPgto_ContHist
            End Get
        End Property

        Public Property TipoEndPag_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _TipoEndPag_ContHist = Value
            End Set
            Get
                Return _TipoEndPag_ContHist
            End Get
        End Property

        Public Property Num_conthist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _Num_conthist = Value
            End Set
            Get
                Return _Num_conthist
            End Get
        End Property

        Public Property TipoCont_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _TipoCont_ContHist = Value
            End Set
            Get
                Return _TipoCont_ContHist
            End Get
        End Property

        Public Property EmpPaga_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _EmpPaga_ContHist = Value
            End Set
            Get
                Return _EmpPaga_ContHist
            End Get
        End Property

        Public Property EmpFatura_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _EmpFatura_ContHist = Value
            End Set
            Get
                Return _EmpFatura_ContHist
            End Get
        End Property

        Public Property TotalReaj_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _TotalReaj_ContHist = Value
            End Set
            Get
                Return _TotalReaj_ContHist
            End Get
        End Property

        Public Property TipoServMat_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _TipoServMat_ContHist = Value
            End Set
            Get
                Return _TipoServMat_ContHist
            End Get
        End Property

        Public Property CasaDecQtde_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _CasaDecQtde_ContHist = Value
            End Set
            Get
                Return _CasaDecQtde_ContHist
            End Get
        End Property

        Public Property CasaDecPreco_ContHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _CasaDecPreco_ContHist = Value
            End Set
            Get
                Return _CasaDecPreco_ContHist
            End Get
        End Property

        Public Property MotivoAlter_contHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _MotivoAlter_contHist = Value
            End Set
            Get
                Return _MotivoAlter_contHist
            End Get
        End Property

        Public Property CarenciaBloqueioPrazo_conthist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _CarenciaBloqueioPrazo_conthist = Value
            End Set
            Get
                Return _CarenciaBloqueioPrazo_conthist
            End Get
        End Property

        Public Property AdiantParcial_contHist As UAUADODB.Field
            Set(ByVal value As UAUADODB.Field)
                _AdiantParcial_contHist = Value
            End Set
            Get
                Return _AdiantParcial_contHist
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One MyFields per entity instance, created with the entity. Field slots are never shared
    ''' between two instances.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private _columnNamesCOM As ContratosHistColumnNames

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the where clauses and
        ' the insert and delete commands.
        Me.QuerySource = "ContratosHist"
    End Sub

    ''' <summary>
    ''' Keeps the base behaviour unchanged. The overload AddNew(objContratosHistInfo) calls
    ''' MyBase.AddNew directly, so it does not go through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The table name is used here without the brackets that the other statements in this class put
    ''' around QuerySource.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listParams As ListDictionary = Nothing

        ' Loads every row with no parameters. No Where conditions are added to this text.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParams, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The three arguments are the three key columns. The result is the return value of
    ''' LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
		Cod_ContHist As Integer, Empresa_ContHist As Int16, Num_conthist As Integer) As Boolean

        ' ListDictionary keeps entries in insertion order, so the key parameters are enumerated as
        ' Empresa_ContHist, Cod_ContHist, Num_conthist whatever the argument order. For example,
        ' LoadByPrimaryKey(10, 1, 3) records Empresa 1 first, then Cod 10, then Num 3.
        Dim listParams As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""

        ' Key values are added in the order Empresa, Cod, Num, matching the order GetDeleteCommand
        ' appends its key parameters.
        listParams.Add(Parameters.Empresa_ContHist, Empresa_ContHist)
        listParams.Add(Parameters.Cod_ContHist, Cod_ContHist)
        listParams.Add(Parameters.Num_conthist, Num_conthist)


        ' CriaDeclaracaoParametros builds a string from the three parameter-value pairs. That
        ' string goes in front of the SELECT, the same way GetDeleteCommand puts its text in front
        ' of the DELETE.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)

        ' sqlWhere is still empty at this point, so this text ends with "WHERE ". The key
        ' condition is built on the next line and appended only in the LoadFromSql call. These
        ' three steps must stay in this order.
        sqlAccess = sqlAccess + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

        sqlWhere = GetWherePrimaryKey()

        ' Both the text and listParams go to LoadFromSql, so the key values added above travel
        ' with the statement.
        Return MyBase.LoadFromSql(sqlAccess + sqlWhere, listParams, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates the COM wrapper on first use and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratosHistColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ContratosHistColumnNames()
        End If

        Return _columnNamesCOM

    End Function

    ''' <summary>
    ''' Typed accessors read and write the current row. Int16 matches the SmallInt column.
    ''' </summary>
    Public Overridable Property Empresa_ContHist As Int16

        Get
            ' GetField receives both the slot and the column name, and GetShort then reads the
            ' value as Int16. The setter makes the same GetField call, so reads and writes address
            ' the same slot.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ContHist, ColumnNames.Empresa_ContHist))
        End Get

        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ContHist, ColumnNames.Empresa_ContHist), value)
        End Set

    End Property

    Public Overridable Property Cod_ContHist As Integer

        Get
            ' Cod_ContHist uses GetInteger and SetInteger, the pair used for every Integer column
            ' in this class.
            Return MyBase.GetInteger(MyBase.GetField(fields.Cod_ContHist, ColumnNames.Cod_ContHist))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Cod_ContHist, ColumnNames.Cod_ContHist), value)
        End Set

    End Property

    Public Overridable Property Obra_ContHist As String

        Get
            ' String columns go through GetString and SetString. This property checks no length,
            ' such as the 5-character width of Obra_ContHist.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_ContHist, ColumnNames.Obra_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_ContHist, ColumnNames.Obra_ContHist), value)
        End Set

    End Property

    Public Overridable Property CodPes_ContHist As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_ContHist, ColumnNames.CodPes_ContHist))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_ContHist, ColumnNames.CodPes_ContHist), value)
        End Set

    End Property

    Public Overridable Property Objeto_ContHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Objeto_ContHist, ColumnNames.Objeto_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Objeto_ContHist, ColumnNames.Objeto_ContHist), value)
        End Set

    End Property

    Public Overridable Property DtCriacao_ContHist As DateTime

        Get
            ' Date columns use GetDateTime and SetDateTime. DtInicio_ContHist and DtFim_ContHist
            ' follow the same pattern.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtCriacao_ContHist, ColumnNames.DtCriacao_ContHist))
        End Get

        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtCriacao_ContHist, ColumnNames.DtCriacao_ContHist), value)
        End Set

    End Property

    Public Overridable Property DtInicio_ContHist As DateTime

        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicio_ContHist, ColumnNames.DtInicio_ContHist))
        End Get

        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicio_ContHist, ColumnNames.DtInicio_ContHist), value)
        End Set

    End Property

    Public Overridable Property DtFim_ContHist As DateTime

        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtFim_ContHist, ColumnNames.DtFim_ContHist))
        End Get

        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtFim_ContHist, ColumnNames.DtFim_ContHist), value)
        End Set

    End Property

    Public Overridable Property Quem_ContHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Quem_ContHist, ColumnNames.Quem_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Quem_ContHist, ColumnNames.Quem_ContHist), value)
        End Set

    End Property

    Public Overridable Property Situacao_ContHist As Byte

        Get
            ' TinyInt columns are exposed as Byte through GetByte and SetByte.
            Return MyBase.GetByte(MyBase.GetField(fields.Situacao_ContHist, ColumnNames.Situacao_ContHist))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Situacao_ContHist, ColumnNames.Situacao_ContHist), value)
        End Set

    End Property

    Public Overridable Property Tipo_ContHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_ContHist, ColumnNames.Tipo_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_ContHist, ColumnNames.Tipo_ContHist), value)
        End Set

    End Property

    Public Overridable Property Estagio_ContHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Estagio_ContHist, ColumnNames.Estagio_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Estagio_ContHist, ColumnNames.Estagio_ContHist), value)
        End Set

    End Property

    Public Overridable Property Obs_ContHist As String

        Get
            ' Obs_ContHist is NText in its parameter but a plain String here. It is read with the
            ' same GetString used for the VarChar columns.
            Return MyBase.GetString(MyBase.GetField(fields.Obs_ContHist, ColumnNames.Obs_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_ContHist, ColumnNames.Obs_ContHist), value)
        End Set

    End Property

    Public Overridable Property Status_ContHist As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_ContHist, ColumnNames.Status_ContHist))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_ContHist, ColumnNames.Status_ContHist), value)
        End Set

    End Property

    Public Overridable Property CondPag_ContHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.CondPag_ContHist, ColumnNames.CondPag_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CondPag_ContHist, ColumnNames.CondPag_ContHist), value)
        End Set

    End Property

    Public Overridable Property EndPag_ContHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.EndPag_ContHist, ColumnNames.EndPag_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.EndPag_ContHist, ColumnNames.EndPag_ContHist), value)
        End Set

    End Property

    Public Overridable Property CondEnt_ContHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.CondEnt_ContHist, ColumnNames.CondEnt_ContHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CondEnt_ContHist, ColumnNames.CondEnt_ContHist), value)
        End Set

    End Property

    Public Overridable Property TipoPgto_ContHist As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoPgto_ContHist, ColumnNames.TipoPgto_ContHist))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoPgto_ContHist, ColumnNames.TipoPgto_ContHist), value)
        End Set

    End Property

    Public Overridable Property TipoEndPag_ContHist As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoEndPag_ContHist, ColumnNames.TipoEndPag_ContHist))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoEndPag_ContHist, ColumnNames.TipoEndPag_ContHist), value)
        End Set

    End Property

    Public Overridable Property Num_conthist As Integer

        Get
            ' There is no key-specific guard here. Num_conthist is written through SetInteger like
            ' any other Integer column.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_conthist, ColumnNames.Num_conthist))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_conthist, ColumnNames.Num_conthist), value)
        End Set

    End Property

    Public Overridable Property TipoCont_ContHist As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoCont_ContHist, ColumnNames.TipoCont_ContHist))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoCont_ContHist, ColumnNames.TipoCont_ContHist), value)
        End Set

    End Property

    Public Overridable Property EmpPaga_ContHist As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.EmpPaga_ContHist, ColumnNames.EmpPaga_ContHist))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.EmpPaga_ContHist, ColumnNames.EmpPaga_ContHist), value)
        End Set

    End Property

    Public Overridable Property EmpFatura_ContHist As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.EmpFatura_ContHist, ColumnNames.EmpFatura_ContHist))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.EmpFatura_ContHist, ColumnNames.EmpFatura_ContHist), value)
        End Set

    End Property

    Public Overridable Property TotalReaj_ContHist As Double

        Get
            ' TotalReaj_ContHist is read with GetDouble, matching the adDouble parameter used for
            ' it in commands.
            Return MyBase.GetDouble(MyBase.GetField(fields.TotalReaj_ContHist, ColumnNames.TotalReaj_ContHist))
        End Get

        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.TotalReaj_ContHist, ColumnNames.TotalReaj_ContHist), value)
        End Set

    End Property

    Public Overridable Property TipoServMat_ContHist As Int16

        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TipoServMat_ContHist, ColumnNames.TipoServMat_ContHist))
        End Get

        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.TipoServMat_ContHist, ColumnNames.TipoServMat_ContHist), value)
        End Set

    End Property

    Public Overridable Property CasaDecQtde_ContHist As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CasaDecQtde_ContHist, ColumnNames.CasaDecQtde_ContHist))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CasaDecQtde_ContHist, ColumnNames.CasaDecQtde_ContHist), value)
        End Set

    End Property

    Public Overridable Property CasaDecPreco_ContHist As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CasaDecPreco_ContHist, ColumnNames.CasaDecPreco_ContHist))
        End Get

        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CasaDecPreco_ContHist, ColumnNames.CasaDecPreco_ContHist), value)
        End Set

    End Property

    Public Overridable Property MotivoAlter_contHist As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.MotivoAlter_contHist, ColumnNames.MotivoAlter_contHist))
        End Get

        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.MotivoAlter_contHist, ColumnNames.MotivoAlter_contHist), value)
        End Set

    End Property

    Public Overridable Property CarenciaBloqueioPrazo_conthist As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CarenciaBloqueioPrazo_conthist, ColumnNames.CarenciaBloqueioPrazo_conthist))
        End Get

        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CarenciaBloqueioPrazo_conthist, ColumnNames.CarenciaBloqueioPrazo_conthist), value)
        End Set

    End Property

    Public Overridable Property AdiantParcial_contHist As Boolean

        Get
            ' The Bit column is read and written as Boolean through GetBoolean and SetBoolean.
            Return MyBase.GetBoolean(MyBase.GetField(fields.AdiantParcial_contHist, ColumnNames.AdiantParcial_contHist))
        End Get

        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AdiantParcial_contHist, ColumnNames.AdiantParcial_contHist), value)
        End Set

    End Property


#Region "String Properties"


    ''' <summary>
    ''' A NULL column reads as an empty string, and an empty string writes NULL. VB compares Nothing
    ''' = String.Empty as True, so Nothing also writes NULL.
    ''' </summary>
    Public Overridable Property s_Empresa_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Empresa_ContHist) Then
                Return String.Empty
            Else
                ' GetShortAsString is reached only after the NULL test, so it never receives a
                ' NULL column.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ContHist, ColumnNames.Empresa_ContHist))
            End If
        End Get

        Set(value As String)
            ' An empty string never reaches SetShortAsString; it goes straight to SetColumnNull.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_ContHist)
            Else
                ' The converted value is assigned through the typed property rather than by a
                ' direct SetShort. An override of Empresa_ContHist in a derived class therefore
                ' also runs for string writes.
                Me.Empresa_ContHist = MyBase.SetShortAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Cod_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Cod_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_ContHist, ColumnNames.Cod_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Cod_ContHist)
            Else
                ' A non-empty string goes through SetIntegerAsString and then the Integer property
                ' Cod_ContHist. An empty string sets this key column to NULL instead of converting
                ' it.
                Me.Cod_ContHist = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' For text columns, NULL and an empty string both read back as "", so this property cannot
    ''' tell them apart; IsColumnNull can.
    ''' </summary>
    Public Overridable Property s_Obra_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Obra_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ContHist, ColumnNames.Obra_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_ContHist)
            Else
                ' A value made only of spaces does not equal String.Empty. It goes through
                ' SetStringAsString and is stored instead of becoming NULL.
                Me.Obra_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CodPes_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.CodPes_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_ContHist, ColumnNames.CodPes_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPes_ContHist)
            Else
                Me.CodPes_ContHist = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Objeto_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Objeto_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Objeto_ContHist, ColumnNames.Objeto_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Objeto_ContHist)
            Else
                Me.Objeto_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_DtCriacao_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.DtCriacao_ContHist) Then
                Return String.Empty
            Else
                ' The string form of a date comes from GetDateTimeAsString, so its format is
                ' decided there and not in this property.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCriacao_ContHist, ColumnNames.DtCriacao_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtCriacao_ContHist)
            Else
                ' Every non-empty text is sent through SetDateTimeAsString and assigned to
                ' DtCriacao_ContHist; only an empty string reaches SetColumnNull.
                Me.DtCriacao_ContHist = MyBase.SetDateTimeAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_DtInicio_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.DtInicio_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtInicio_ContHist, ColumnNames.DtInicio_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtInicio_ContHist)
            Else
                Me.DtInicio_ContHist = MyBase.SetDateTimeAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_DtFim_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.DtFim_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFim_ContHist, ColumnNames.DtFim_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtFim_ContHist)
            Else
                Me.DtFim_ContHist = MyBase.SetDateTimeAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Quem_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Quem_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_ContHist, ColumnNames.Quem_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Quem_ContHist)
            Else
                Me.Quem_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Situacao_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Situacao_ContHist) Then
                Return String.Empty
            Else
                ' Byte columns use GetByteAsString and SetByteAsString. Setting
                ' s_Situacao_ContHist to an empty string makes the column NULL; any other text is
                ' converted and stored through Situacao_ContHist.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Situacao_ContHist, ColumnNames.Situacao_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Situacao_ContHist)
            Else
                Me.Situacao_ContHist = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Tipo_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Tipo_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_ContHist, ColumnNames.Tipo_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_ContHist)
            Else
                Me.Tipo_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Estagio_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Estagio_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Estagio_ContHist, ColumnNames.Estagio_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Estagio_ContHist)
            Else
                Me.Estagio_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Obs_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Obs_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_ContHist, ColumnNames.Obs_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obs_ContHist)
            Else
                Me.Obs_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Status_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.Status_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_ContHist, ColumnNames.Status_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_ContHist)
            Else
                Me.Status_ContHist = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CondPag_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.CondPag_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CondPag_ContHist, ColumnNames.CondPag_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CondPag_ContHist)
            Else
                Me.CondPag_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_EndPag_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.EndPag_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.EndPag_ContHist, ColumnNames.EndPag_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EndPag_ContHist)
            Else
                Me.EndPag_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CondEnt_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.CondEnt_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CondEnt_ContHist, ColumnNames.CondEnt_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CondEnt_ContHist)
            Else
                Me.CondEnt_ContHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_TipoPgto_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.TipoPgto_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPgto_ContHist, ColumnNames.TipoPgto_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoPgto_ContHist)
            Else
                Me.TipoPgto_ContHist = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_TipoEndPag_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.TipoEndPag_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEndPag_ContHist, ColumnNames.TipoEndPag_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoEndPag_ContHist)
            Else
                Me.TipoEndPag_ContHist = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_Num_conthist As String

        Get
            If Me.IsColumnNull(ColumnNames.Num_conthist) Then
                Return String.Empty
            Else
                ' Num_conthist is a key column, yet setting s_Num_conthist to an empty string
                ' makes it NULL like any other column. This property treats key columns no
                ' differently.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_conthist, ColumnNames.Num_conthist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_conthist)
            Else
                Me.Num_conthist = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_TipoCont_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.TipoCont_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCont_ContHist, ColumnNames.TipoCont_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoCont_ContHist)
            Else
                Me.TipoCont_ContHist = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_EmpPaga_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.EmpPaga_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EmpPaga_ContHist, ColumnNames.EmpPaga_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpPaga_ContHist)
            Else
                Me.EmpPaga_ContHist = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_EmpFatura_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.EmpFatura_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EmpFatura_ContHist, ColumnNames.EmpFatura_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpFatura_ContHist)
            Else
                Me.EmpFatura_ContHist = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_TotalReaj_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.TotalReaj_ContHist) Then
                Return String.Empty
            Else
                ' TotalReaj_ContHist is the only column that uses GetDoubleAsString and
                ' SetDoubleAsString.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.TotalReaj_ContHist, ColumnNames.TotalReaj_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TotalReaj_ContHist)
            Else
                Me.TotalReaj_ContHist = MyBase.SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_TipoServMat_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.TipoServMat_ContHist) Then
                Return String.Empty
            Else
                ' TipoServMat_ContHist is the second Int16 column, after Empresa_ContHist, to use
                ' the Short string helpers.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoServMat_ContHist, ColumnNames.TipoServMat_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoServMat_ContHist)
            Else
                Me.TipoServMat_ContHist = MyBase.SetShortAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CasaDecQtde_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.CasaDecQtde_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecQtde_ContHist, ColumnNames.CasaDecQtde_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CasaDecQtde_ContHist)
            Else
                Me.CasaDecQtde_ContHist = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CasaDecPreco_ContHist As String

        Get
            If Me.IsColumnNull(ColumnNames.CasaDecPreco_ContHist) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecPreco_ContHist, ColumnNames.CasaDecPreco_ContHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CasaDecPreco_ContHist)
            Else
                Me.CasaDecPreco_ContHist = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_MotivoAlter_contHist As String

        Get
            If Me.IsColumnNull(ColumnNames.MotivoAlter_contHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.MotivoAlter_contHist, ColumnNames.MotivoAlter_contHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.MotivoAlter_contHist)
            Else
                Me.MotivoAlter_contHist = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_CarenciaBloqueioPrazo_conthist As String

        Get
            If Me.IsColumnNull(ColumnNames.CarenciaBloqueioPrazo_conthist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CarenciaBloqueioPrazo_conthist, ColumnNames.CarenciaBloqueioPrazo_conthist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CarenciaBloqueioPrazo_conthist)
            Else
                Me.CarenciaBloqueioPrazo_conthist = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_AdiantParcial_contHist As String

        Get
            If Me.IsColumnNull(ColumnNames.AdiantParcial_contHist) Then
                Return String.Empty
            Else
                ' A NULL bit reads as an empty string rather than any true or false text, because
                ' GetBooleanAsString is only reached for non-NULL values.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AdiantParcial_contHist, ColumnNames.AdiantParcial_contHist))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AdiantParcial_contHist)
            Else
                Me.AdiantParcial_contHist = MyBase.SetBooleanAsString(value)
            End If
        End Set

    End Property

#End Region


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 3
    ''' moves from the first row to the fourth. Every call starts from the top, so the cost grows
    ''' with Index.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' An Index at or past RowCount steps to the last row. With RowCount 5, four MoveNext
        ' calls from the first row leave the cursor on the last row.
        If (Index >= Me.RowCount) Then

            ' Rewind comes first, so the loop always counts from the first row whatever the
            ' current position was.
            Me.Rewind()

            ' The loop runs RowCount - 1 times. With RowCount 1 it runs zero times and the cursor
            ' stays on the only row. With RowCount 0, every non-negative Index is at or past
            ' RowCount, so only Rewind happens.
            For i As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next

            ' Returning here keeps such an Index out of the general branch below. That branch
            ' would call MoveNext Index times and step past the last row.
            Return

        End If

        ' Zero or a negative Index lands on the first row.
        If Index <= 0 Then

            Me.Rewind()

        Else

            Me.Rewind()

            ' Index MoveNext calls from the first row reach the row at that zero-based position.
            ' Index 2 runs the loop for i = 0 and i = 1 and stops on the third row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next

        End If

    End Sub


	''' <summary>
	''' The proxy is created and handed to the query only once. Later reads return the same list, so
	''' joins added through it belong to the query that runs.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		
		Get
			' Because of the Nothing test, SetJoins runs only once per entity. Later reads skip
			' both lines inside the block.
			If (_joins Is Nothing) Then

                _joins = New JoinsProxy()
                ' SetJoins gives the Query this same proxy object, so joins added to _joins later
                ' are visible through the Query as well.
                MyBase.Query.SetJoins(_joins)

			End If

			Return _joins

		End Get
		
	End Property

    ''' <summary>
    ''' Wraps one join, with cached conditions per column of this table.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
		
        ''' <summary>
        ''' A JoinClause stores no conditions itself. Everything lives in the JoinParameter given
        ''' here, which the JoinsProxy indexer passes in.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)

            _joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' The TearOff is built around the JoinParameter, not around this JoinClause. Its lookups
        ''' therefore see every condition of the join, including those added through
        ''' AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName As String)

            ' Passes the name on to AddResultColumnFromJoinedTable of the wrapped join. This class
            ' keeps no copy of that list.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            ' Clears the result-column list held by the wrapped join. The join conditions are left
            ' in place.
            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Removes every condition of this join and sets the cached fields of this instance back
        ''' to Nothing, so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            ' The conditions are cleared on the JoinParameter first, and then only this instance's
            ' cache is reset. A JoinClause obtained earlier for the same alias still holds
            ' references to the removed conditions.
            _joinparameter.JoinConditions.Clear()
            _Empresa_ContHist_J = Nothing
            _Cod_ContHist_J = Nothing
            _Obra_ContHist_J = Nothing
            _CodPes_ContHist_J = Nothing
            _Objeto_ContHist_J = Nothing
            _DtCriacao_ContHist_J = Nothing
            _DtInicio_ContHist_J = Nothing
            _DtFim_ContHist_J = Nothing
            _Quem_ContHist_J = Nothing
            _Situacao_ContHist_J = Nothing
            _Tipo_ContHist_J = Nothing
            _Estagio_ContHist_J = Nothing
            _Obs_ContHist_J = Nothing
            _Status_ContHist_J = Nothing
            _CondPag_ContHist_J = Nothing
            _EndPag_ContHist_J = Nothing
            _CondEnt_ContHist_J = Nothing
            _TipoPgto_ContHist_J = Nothing
            _TipoEndPag_ContHist_J = Nothing
            _Num_conthist_J = Nothing
            _TipoCont_ContHist_J = Nothing
            _EmpPaga_ContHist_J = Nothing
            _EmpFatura_ContHist_J = Nothing
            _TotalReaj_ContHist_J = Nothing
            _TipoServMat_ContHist_J = Nothing
            _CasaDecQtde_ContHist_J = Nothing
            _CasaDecPreco_ContHist_J = Nothing
            _MotivoAlter_contHist_J = Nothing
            _CarenciaBloqueioPrazo_conthist_J = Nothing
            _AdiantParcial_contHist_J = Nothing

        End Sub


        ''' <summary>
        ''' Returns the join's condition for a column and creates one only when no condition with
        ''' the same key exists. The key is the plain column name when FromJoinClause is Nothing.
        ''' Otherwise it is the other join's alias and the column, each in brackets.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim sColumn As String
            If (FromJoinClause Is Nothing) Then

                ' With no source clause, the key is the parameter name without the @. For example,
                ' "@Cod_ContHist" gives "Cod_ContHist", the same string TearOff uses for that
                ' column.
                sColumn = ColumnParameter.Name.Replace("@", "")

            Else

                ' With a source clause whose JoinedAlias is "C", the parameter "@Cod_ContHist"
                ' gives the key "[C].[Cod_ContHist]".
                sColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            Dim jc As JoinCondition

            ' When the key already exists, the stored condition is returned as it is and the
            ' Operand argument is not applied to it. A different operand takes effect only for a
            ' key not yet present.
            If (_joinparameter.JoinConditions.ContainsKey(sColumn)) Then

                jc = _joinparameter.JoinConditions.Item(sColumn)

            Else

                ' A new condition gets an empty third argument and Nothing for its last two
                ' arguments. The TearOff properties pass "ContratosHist" as the last argument
                ' instead.
                jc = New JoinCondition(sColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)

            End If

            Return jc

        End Function


        ''' <summary>
        ''' The cached field and the key lookup in TearOff both keep this column to a single
        ''' condition within the join.
        ''' </summary>
        Public ReadOnly Property Empresa_ContHist() As JoinCondition
            Get
                If _Empresa_ContHist_J Is Nothing Then
                    _Empresa_ContHist_J = TearOff.Empresa_ContHist
                End If
                Return _Empresa_ContHist_J
            End Get
        End Property

        ''' <summary>
        ''' Cod_ContHist, a key column of this table, is cached the same way. TearOff's lookup and
        ''' AddJoinCondition(Nothing, Parameters.Cod_ContHist) both test the key "Cod_ContHist".
        ''' </summary>
        Public ReadOnly Property Cod_ContHist() As JoinCondition
            Get
                If _Cod_ContHist_J Is Nothing Then
                    _Cod_ContHist_J = TearOff.Cod_ContHist
                End If
                Return _Cod_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Obra_ContHist() As JoinCondition
            Get
                If _Obra_ContHist_J Is Nothing Then
                    _Obra_ContHist_J = TearOff.Obra_ContHist
                End If
                Return _Obra_ContHist_J
            End Get
        End Property

        Public ReadOnly Property CodPes_ContHist() As JoinCondition
            Get
                If _CodPes_ContHist_J Is Nothing Then
                    _CodPes_ContHist_J = TearOff.CodPes_ContHist
                End If
                Return _CodPes_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Objeto_ContHist() As JoinCondition
            Get
                If _Objeto_ContHist_J Is Nothing Then
                    _Objeto_ContHist_J = TearOff.Objeto_ContHist
                End If
                Return _Objeto_ContHist_J
            End Get
        End Property

        Public ReadOnly Property DtCriacao_ContHist() As JoinCondition
            Get
                If _DtCriacao_ContHist_J Is Nothing Then
                    _DtCriacao_ContHist_J = TearOff.DtCriacao_ContHist
                End If
                Return _DtCriacao_ContHist_J
            End Get
        End Property

        Public ReadOnly Property DtInicio_ContHist() As JoinCondition
            Get
                If _DtInicio_ContHist_J Is Nothing Then
                    _DtInicio_ContHist_J = TearOff.DtInicio_ContHist
                End If
                Return _DtInicio_ContHist_J
            End Get
        End Property

        Public ReadOnly Property DtFim_ContHist() As JoinCondition
            Get
                If _DtFim_ContHist_J Is Nothing Then
                    _DtFim_ContHist_J = TearOff.DtFim_ContHist
                End If
                Return _DtFim_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Quem_ContHist() As JoinCondition
            Get
                If _Quem_ContHist_J Is Nothing Then
                    _Quem_ContHist_J = TearOff.Quem_ContHist
                End If
                Return _Quem_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Situacao_ContHist() As JoinCondition
            Get
                If _Situacao_ContHist_J Is Nothing Then
                    _Situacao_ContHist_J = TearOff.Situacao_ContHist
                End If
                Return _Situacao_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ContHist() As JoinCondition
            Get
                If _Tipo_ContHist_J Is Nothing Then
                    _Tipo_ContHist_J = TearOff.Tipo_ContHist
                End If
                Return _Tipo_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Estagio_ContHist() As JoinCondition
            Get
                If _Estagio_ContHist_J Is Nothing Then
                    _Estagio_ContHist_J = TearOff.Estagio_ContHist
                End If
                Return _Estagio_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Obs_ContHist() As JoinCondition
            Get
                If _Obs_ContHist_J Is Nothing Then
                    _Obs_ContHist_J = TearOff.Obs_ContHist
                End If
                Return _Obs_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Status_ContHist() As JoinCondition
            Get
                If _Status_ContHist_J Is Nothing Then
                    _Status_ContHist_J = TearOff.Status_ContHist
                End If
                Return _Status_ContHist_J
            End Get
        End Property

        Public ReadOnly Property CondPag_ContHist() As JoinCondition
            Get
                If _CondPag_ContHist_J Is Nothing Then
                    _CondPag_ContHist_J = TearOff.CondPag_ContHist
                End If
                Return _CondPag_ContHist_J
            End Get
        End Property

        Public ReadOnly Property EndPag_ContHist() As JoinCondition
            Get
                If _EndPag_ContHist_J Is Nothing Then
                    _EndPag_ContHist_J = TearOff.EndPag_ContHist
                End If
                Return _EndPag_ContHist_J
            End Get
        End Property

        Public ReadOnly Property CondEnt_ContHist() As JoinCondition
            Get
                If _CondEnt_ContHist_J Is Nothing Then
                    _CondEnt_ContHist_J = TearOff.CondEnt_ContHist
                End If
                Return _CondEnt_ContHist_J
            End Get
        End Property

        Public ReadOnly Property TipoPgto_ContHist() As JoinCondition
            Get
                If _TipoPgto_ContHist_J Is Nothing Then
                    _TipoPgto_ContHist_J = TearOff.TipoPgto_ContHist
                End If
                Return _TipoPgto_ContHist_J
            End Get
        End Property

        Public ReadOnly Property TipoEndPag_ContHist() As JoinCondition
            Get
                If _TipoEndPag_ContHist_J Is Nothing Then
                    _TipoEndPag_ContHist_J = TearOff.TipoEndPag_ContHist
                End If
                Return _TipoEndPag_ContHist_J
            End Get
        End Property

        Public ReadOnly Property Num_conthist() As JoinCondition
            Get
                If _Num_conthist_J Is Nothing Then
                    _Num_conthist_J = TearOff.Num_conthist
                End If
                Return _Num_conthist_J
            End Get
        End Property

        Public ReadOnly Property TipoCont_ContHist() As JoinCondition
            Get
                If _TipoCont_ContHist_J Is Nothing Then
                    _TipoCont_ContHist_J = TearOff.TipoCont_ContHist
                End If
                Return _TipoCont_ContHist_J
            End Get
        End Property

        Public ReadOnly Property EmpPaga_ContHist() As JoinCondition
            Get
                If _EmpPaga_ContHist_J Is Nothing Then
                    _EmpPaga_ContHist_J = TearOff.EmpPaga_ContHist
                End If
                Return _EmpPaga_ContHist_J
            End Get
        End Property

        Public ReadOnly Property EmpFatura_ContHist() As JoinCondition
            Get
                If _EmpFatura_ContHist_J Is Nothing Then
                    _EmpFatura_ContHist_J = TearOff.EmpFatura_ContHist
                End If
                Return _EmpFatura_ContHist_J
            End Get
        End Property

        Public ReadOnly Property TotalReaj_ContHist() As JoinCondition
            Get
                If _TotalReaj_ContHist_J Is Nothing Then
                    _TotalReaj_ContHist_J = TearOff.TotalReaj_ContHist
                End If
                Return _TotalReaj_ContHist_J
            End Get
        End Property

        Public ReadOnly Property TipoServMat_ContHist() As JoinCondition
            Get
                If _TipoServMat_ContHist_J Is Nothing Then
                    _TipoServMat_ContHist_J = TearOff.TipoServMat_ContHist
                End If
                Return _TipoServMat_ContHist_J
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_ContHist() As JoinCondition
            Get
                If _CasaDecQtde_ContHist_J Is Nothing Then
                    _CasaDecQtde_ContHist_J = TearOff.CasaDecQtde_ContHist
                End If
                Return _CasaDecQtde_ContHist_J
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ContHist() As JoinCondition
            Get
                If _CasaDecPreco_ContHist_J Is Nothing Then
                    _CasaDecPreco_ContHist_J = TearOff.CasaDecPreco_ContHist
                End If
                Return _CasaDecPreco_ContHist_J
            End Get
        End Property

        Public ReadOnly Property MotivoAlter_contHist() As JoinCondition
            Get
                If _MotivoAlter_contHist_J Is Nothing Then
                    _MotivoAlter_contHist_J = TearOff.MotivoAlter_contHist
                End If
                Return _MotivoAlter_contHist_J
            End Get
        End Property

        Public ReadOnly Property CarenciaBloqueioPrazo_conthist() As JoinCondition
            Get
                If _CarenciaBloqueioPrazo_conthist_J Is Nothing Then
                    _CarenciaBloqueioPrazo_conthist_J = TearOff.CarenciaBloqueioPrazo_conthist
                End If
                Return _CarenciaBloqueioPrazo_conthist_J
            End Get
        End Property

        Public ReadOnly Property AdiantParcial_contHist() As JoinCondition
            Get
                If _AdiantParcial_contHist_J Is Nothing Then
                    _AdiantParcial_contHist_J = TearOff.AdiantParcial_contHist
                End If
                Return _AdiantParcial_contHist_J
            End Get
        End Property


        ''' <summary>
        ''' Thirty per-instance caches, all Nothing in a new JoinClause. The first read of each goes
        ''' through TearOff, which may find an existing condition rather than create one.
        ''' </summary>
        Private _Empresa_ContHist_J As JoinCondition = Nothing
        Private _Cod_ContHist_J As JoinCondition = Nothing
        Private _Obra_ContHist_J As JoinCondition = Nothing
        Private _CodPes_ContHist_J As JoinCondition = Nothing
        Private _Objeto_ContHist_J As JoinCondition = Nothing
        Private _DtCriacao_ContHist_J As JoinCondition = Nothing
        Private _DtInicio_ContHist_J As JoinCondition = Nothing
        Private _DtFim_ContHist_J As JoinCondition = Nothing
        Private _Quem_ContHist_J As JoinCondition = Nothing
        Private _Situacao_ContHist_J As JoinCondition = Nothing
        Private _Tipo_ContHist_J As JoinCondition = Nothing
        Private _Estagio_ContHist_J As JoinCondition = Nothing
        Private _Obs_ContHist_J As JoinCondition = Nothing
        Private _Status_ContHist_J As JoinCondition = Nothing
        Private _CondPag_ContHist_J As JoinCondition = Nothing
        Private _EndPag_ContHist_J As JoinCondition = Nothing
        Private _CondEnt_ContHist_J As JoinCondition = Nothing
        Private _TipoPgto_ContHist_J As JoinCondition = Nothing
        Private _TipoEndPag_ContHist_J As JoinCondition = Nothing
        Private _Num_conthist_J As JoinCondition = Nothing
        Private _TipoCont_ContHist_J As JoinCondition = Nothing
        Private _EmpPaga_ContHist_J As JoinCondition = Nothing
        Private _EmpFatura_ContHist_J As JoinCondition = Nothing
        Private _TotalReaj_ContHist_J As JoinCondition = Nothing
        Private _TipoServMat_ContHist_J As JoinCondition = Nothing
        Private _CasaDecQtde_ContHist_J As JoinCondition = Nothing
        Private _CasaDecPreco_ContHist_J As JoinCondition = Nothing
        Private _MotivoAlter_contHist_J As JoinCondition = Nothing
        Private _CarenciaBloqueioPrazo_conthist_J As JoinCondition = Nothing
        Private _AdiantParcial_contHist_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. Every condition and result column this clause manages lives in it.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Reads or adds conditions in the wrapped join, keyed by column name.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
		
			''' <summary>
			''' Takes the JoinParameter directly, unlike the where and aggregate tear-offs, which
			''' take their clause.
			''' </summary>
			Public Sub New(clause As JoinParameter )
				Me._clause = clause
			End Sub
		
		
            ''' <summary>
            ''' Looks up the plain column name first, so repeated reads return the one condition for
            ''' this column. A new condition is tagged with "ContratosHist" as its table.
            ''' </summary>
            Public ReadOnly Property Empresa_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Empresa_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Empresa_ContHist, Parameters.Empresa_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Cod_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Cod_ContHist)
                    Else
                        ' The ContainsKey test and the new condition both use
                        ' ColumnNames.Cod_ContHist as the column name, so later reads find this
                        ' condition instead of adding another.
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Cod_ContHist, Parameters.Cod_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Obra_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Obra_ContHist, Parameters.Obra_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPes_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CodPes_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.CodPes_ContHist, Parameters.CodPes_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Objeto_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Objeto_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Objeto_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Objeto_ContHist, Parameters.Objeto_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DtCriacao_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtCriacao_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DtCriacao_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.DtCriacao_ContHist, Parameters.DtCriacao_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DtInicio_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtInicio_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DtInicio_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.DtInicio_ContHist, Parameters.DtInicio_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property DtFim_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtFim_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DtFim_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.DtFim_ContHist, Parameters.DtFim_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Quem_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Quem_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Quem_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Quem_ContHist, Parameters.Quem_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Situacao_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Situacao_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Situacao_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Situacao_ContHist, Parameters.Situacao_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Tipo_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Tipo_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Tipo_ContHist, Parameters.Tipo_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Estagio_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Estagio_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Estagio_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Estagio_ContHist, Parameters.Estagio_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Obs_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Obs_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Obs_ContHist, Parameters.Obs_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Status_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Status_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Status_ContHist, Parameters.Status_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CondPag_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CondPag_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CondPag_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.CondPag_ContHist, Parameters.CondPag_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property EndPag_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EndPag_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.EndPag_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.EndPag_ContHist, Parameters.EndPag_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CondEnt_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CondEnt_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CondEnt_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.CondEnt_ContHist, Parameters.CondEnt_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoPgto_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPgto_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoPgto_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.TipoPgto_ContHist, Parameters.TipoPgto_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoEndPag_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoEndPag_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoEndPag_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.TipoEndPag_ContHist, Parameters.TipoEndPag_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Num_conthist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_conthist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Num_conthist)
                    Else
                        ' The lookup uses the key "Num_conthist" from ColumnNames.
                        ' AddJoinCondition reaches the same key only when given
                        ' Parameters.Num_conthist, whose name is "@Num_conthist".
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Num_conthist, Parameters.Num_conthist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoCont_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCont_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoCont_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.TipoCont_ContHist, Parameters.TipoCont_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpPaga_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpPaga_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.EmpPaga_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.EmpPaga_ContHist, Parameters.EmpPaga_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpFatura_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpFatura_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.EmpFatura_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.EmpFatura_ContHist, Parameters.EmpFatura_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property TotalReaj_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TotalReaj_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TotalReaj_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.TotalReaj_ContHist, Parameters.TotalReaj_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoServMat_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoServMat_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoServMat_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.TipoServMat_ContHist, Parameters.TipoServMat_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecQtde_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CasaDecQtde_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.CasaDecQtde_ContHist, Parameters.CasaDecQtde_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_ContHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecPreco_ContHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CasaDecPreco_ContHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.CasaDecPreco_ContHist, Parameters.CasaDecPreco_ContHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property MotivoAlter_contHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MotivoAlter_contHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.MotivoAlter_contHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.MotivoAlter_contHist, Parameters.MotivoAlter_contHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CarenciaBloqueioPrazo_conthist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CarenciaBloqueioPrazo_conthist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CarenciaBloqueioPrazo_conthist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.CarenciaBloqueioPrazo_conthist, Parameters.CarenciaBloqueioPrazo_conthist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property AdiantParcial_contHist() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AdiantParcial_contHist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.AdiantParcial_contHist)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.AdiantParcial_contHist, Parameters.AdiantParcial_contHist, "", WhereParameter.Operand.Equal, False, Nothing, "ContratosHist")
                        _clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property


			''' <summary>
			''' The wrapped join, shared with the JoinClause that created this tear-off.
			''' </summary>
			Private _clause as JoinParameter
        End Class
		
        ''' <summary>
        ''' Created on the first TearOff read and reused for the lifetime of this JoinClause.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class
	
	''' <summary>
	''' List of joins for this entity's query, indexed by joined alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' Empty constructor. The list itself comes from DynamicQuery.ListJoinsParameter.
		''' </summary>
		Public Sub New() 
		End Sub
		
		''' <summary>
		''' Builds a new JoinClause around the stored join on every read. The cached condition
		''' fields of a JoinClause last only as long as that instance. The conditions themselves
		''' live in the JoinParameter and are found again by key. An alias not in the list gives
		''' Nothing, so callers must check before use.
		''' </summary>
		Public Default ReadOnly Property Item(JoinedAlias as String) As JoinClause

			Get				
				' Contains guards the base indexer, so an unknown alias returns Nothing instead of
				' reaching MyBase.Item.
				If Me.Contains(JoinedAlias) then				
					Return new JoinClause(MyBase.Item(JoinedAlias))				
				else				
					Return Nothing				
				End If
			End Get
		
		End Property
		
	End Class
	
	''' <summary>
	''' Created by the Joins property on its first read and registered with the Query at that
	''' moment.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#Region "DeepLoad Properties"

#End Region	

#Region "Source Control"

    ''' <summary>
    ''' Throw without an argument rethrows the original exception and keeps its stack.
    ''' </summary>
    Private Sub ValidaDados(objContratosHistInfo As ContratosHistInfo)
        Try
            ' ValidaDadosNotNull is the only check run here. It throws ExceptionValoresInvalidos
            ' when Obra_ContHist is Nothing.
            ValidaDadosNotNull(objContratosHistInfo)

        Catch ex As Exception

            Throw  
        End Try
    End Sub

    Private Sub ValidaDELETE(
        ByVal Cod_ContHist As Integer, ByVal Empresa_ContHist As Int16, ByVal Num_conthist As Integer)

    End Sub

    ''' <summary>
    ''' Only Obra_ContHist is checked. Its name is collected with a trailing comma, so the exception
    ''' receives "Obra_ContHist," when it is Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objContratosHistInfo As ContratosHistInfo)
        ' Dados collects the names of columns that failed, each followed by a comma. An empty
        ' Dados after the checks means the object passed.
        Dim Dados As String = ""
        Try
            ' Only Nothing fails this check. An empty Obra_ContHist string is not Nothing, so it
            ' passes.
            If objContratosHistInfo.Obra_ContHist Is Nothing Then
                Dados += "Obra_ContHist,"

            End If

            If Dados <> "" Then
                ' The exception is thrown inside the Try, so the Catch below receives it and
                ' rethrows it unchanged to the caller.
                Throw New ExceptionValoresInvalidos("", Dados)
            End If

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the recordset is touched, so a failed check adds no row. When rows
    ''' are loaded, a row with the same key is reused and overwritten rather than duplicated. The
    ''' EOF check after FindByPrimaryKey decides whether a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(objContratosHistInfo As ContratosHistInfo)
        Try
            ' ValidaDados throws for a Nothing Obra_ContHist before RowCount is read. The
            ' recordset's position and contents are left untouched.
            ValidaDados(objContratosHistInfo)

            If (MyBase.RowCount <> 0) Then
                ' With RowCount 4 and a matching key, the assignments below overwrite the found
                ' row. With no match, EOF is true and MyBase.AddNew appends a fifth row.
                MyBase.FindByPrimaryKey(objContratosHistInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' The key columns and the columns copied here without a null check always get the info
            ' object's value. The remaining columns become NULL when the info object marks them
            ' null.
            Me.Empresa_ContHist = objContratosHistInfo.Empresa_ContHist
            ' Empresa_ContHist and Cod_ContHist are written on every call, so a reused row keeps
            ' the same key values it was found by.
            Me.Cod_ContHist = objContratosHistInfo.Cod_ContHist
            ' Obra_ContHist has passed ValidaDados, so it is never Nothing at this point.
            Me.Obra_ContHist = objContratosHistInfo.Obra_ContHist
            Me.CodPes_ContHist = objContratosHistInfo.CodPes_ContHist
            ' IsColumnNull is asked of the info object, with a name from its ColumnNames().
            ' SetColumnNull then applies that same name to this entity, so both sides must use one
            ' column name.
            If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().Objeto_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().Objeto_ContHist)
			Else
                Me.Objeto_ContHist = objContratosHistInfo.Objeto_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().DtCriacao_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().DtCriacao_ContHist)
			Else
                Me.DtCriacao_ContHist = objContratosHistInfo.DtCriacao_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().DtInicio_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().DtInicio_ContHist)
			Else
                Me.DtInicio_ContHist = objContratosHistInfo.DtInicio_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().DtFim_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().DtFim_ContHist)
			Else
                Me.DtFim_ContHist = objContratosHistInfo.DtFim_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().Quem_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().Quem_ContHist)
			Else
                Me.Quem_ContHist = objContratosHistInfo.Quem_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().Situacao_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().Situacao_ContHist)
			Else
                Me.Situacao_ContHist = objContratosHistInfo.Situacao_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().Tipo_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().Tipo_ContHist)
			Else
                Me.Tipo_ContHist = objContratosHistInfo.Tipo_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().Estagio_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().Estagio_ContHist)
			Else
                Me.Estagio_ContHist = objContratosHistInfo.Estagio_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().Obs_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().Obs_ContHist)
			Else
                Me.Obs_ContHist = objContratosHistInfo.Obs_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().Status_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().Status_ContHist)
			Else
                Me.Status_ContHist = objContratosHistInfo.Status_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().CondPag_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().CondPag_ContHist)
			Else
                Me.CondPag_ContHist = objContratosHistInfo.CondPag_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().EndPag_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().EndPag_ContHist)
			Else
                Me.EndPag_ContHist = objContratosHistInfo.EndPag_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().CondEnt_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().CondEnt_ContHist)
			Else
                Me.CondEnt_ContHist = objContratosHistInfo.CondEnt_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().TipoPgto_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().TipoPgto_ContHist)
			Else
                Me.TipoPgto_ContHist = objContratosHistInfo.TipoPgto_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().TipoEndPag_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().TipoEndPag_ContHist)
			Else
                Me.TipoEndPag_ContHist = objContratosHistInfo.TipoEndPag_ContHist
        	End If
            ' Num_conthist and TipoCont_ContHist are copied without a null test, like the first
            ' four columns.
            Me.Num_conthist = objContratosHistInfo.Num_conthist
            Me.TipoCont_ContHist = objContratosHistInfo.TipoCont_ContHist
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().EmpPaga_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().EmpPaga_ContHist)
			Else
                Me.EmpPaga_ContHist = objContratosHistInfo.EmpPaga_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().EmpFatura_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().EmpFatura_ContHist)
			Else
                Me.EmpFatura_ContHist = objContratosHistInfo.EmpFatura_ContHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().TotalReaj_ContHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().TotalReaj_ContHist)
			Else
                Me.TotalReaj_ContHist = objContratosHistInfo.TotalReaj_ContHist
        	End If
            ' TipoServMat_ContHist and the two CasaDec columns are also copied unconditionally.
            Me.TipoServMat_ContHist = objContratosHistInfo.TipoServMat_ContHist
            Me.CasaDecQtde_ContHist = objContratosHistInfo.CasaDecQtde_ContHist
            Me.CasaDecPreco_ContHist = objContratosHistInfo.CasaDecPreco_ContHist
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().MotivoAlter_contHist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().MotivoAlter_contHist)
			Else
                Me.MotivoAlter_contHist = objContratosHistInfo.MotivoAlter_contHist
        	End If
        	If (objContratosHistInfo.IsColumnNull(objContratosHistInfo.ColumnNames().CarenciaBloqueioPrazo_conthist)) Then
				Me.SetColumnNull(objContratosHistInfo.ColumnNames().CarenciaBloqueioPrazo_conthist)
			Else
                Me.CarenciaBloqueioPrazo_conthist = objContratosHistInfo.CarenciaBloqueioPrazo_conthist
        	End If
            ' AdiantParcial_contHist is copied unconditionally, so a reused row always receives
            ' the info object's Boolean value.
            Me.AdiantParcial_contHist = objContratosHistInfo.AdiantParcial_contHist

        Catch ex As Exception

            Throw 

        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so info that fails the null check never reaches MyBase.Insert.
    ''' </summary>
    Public Overloads Sub Insert(objContratosHistInfo As ContratosHistInfo)
        Try
            ValidaDados(objContratosHistInfo)

            ' MyBase.Insert receives the info object unchanged. This overload only puts the
            ' validation step in front of it.
            MyBase.Insert(objContratosHistInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so info that fails the null check never reaches MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(objContratosHistInfo As ContratosHistInfo)
        Try

            ValidaDados(objContratosHistInfo)

            ' MyBase.Alter receives the same info object that has just passed ValidaDados.
            MyBase.Alter(objContratosHistInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Only the three key fields are set on the info object; all other fields keep their defaults.
    ''' </summary>
    Public Overloads Sub Delete(
        ByVal Cod_ContHist As Integer, ByVal Empresa_ContHist As Int16, ByVal Num_conthist As Integer)

        Try

            ValidaDELETE(Cod_ContHist, Empresa_ContHist, Num_conthist)

            ' The info object is built from the three arguments alone, matching the key-only
            ' parameters of GetDeleteCommand.
            Dim objContratosHistInfo As ContratosHistInfo = New ContratosHistInfo()

            objContratosHistInfo.Empresa_ContHist = Empresa_ContHist
            objContratosHistInfo.Cod_ContHist = Cod_ContHist
            objContratosHistInfo.Num_conthist = Num_conthist

            ' Calls the info overload below, which deletes the table row and then removes the
            ' loaded copy.
            Delete(objContratosHistInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub
            
    ''' <summary>
    ''' After the table delete, the row with the same key is also removed from the loaded recordset.
    ''' This keeps the in-memory rows in step without a reload.
    ''' </summary>
    Public Overloads Sub Delete(objContratosHistInfo As ContratosHistInfo)
        Dim objContratosHist As ContratosHist = New ContratosHist()

        Try
            ValidaDELETE(objContratosHistInfo.Cod_ContHist, objContratosHistInfo.Empresa_ContHist, objContratosHistInfo.Num_conthist)

            ' MyBase.Delete runs before the recordset is searched. If it throws, the Catch
            ' rethrows and the loaded rows stay as they were.
            MyBase.Delete(objContratosHistInfo)

            ' With no rows loaded there is no copy to remove, so the search and the position
            ' bookkeeping are skipped.
            If (MyBase.RowCount <> 0) Then
                ' Position and filter are saved before the search and restored after it. The
                ' caller's cursor and filter are therefore the same as before the delete.
                Me.ArmazenarPosicaoEFiltro()
                
                ' A separate info object holding only the three key fields drives the search.
                Dim objContratosHistInfoTemp As ContratosHistInfo = New ContratosHistInfo()
                
                objContratosHistInfoTemp.Empresa_ContHist = objContratosHistInfo.Empresa_ContHist
                objContratosHistInfoTemp.Cod_ContHist = objContratosHistInfo.Cod_ContHist
                objContratosHistInfoTemp.Num_conthist = objContratosHistInfo.Num_conthist
                MyBase.FindByPrimaryKey(objContratosHistInfoTemp)
                
                If(Not Me.DefaultView.EOF) Then
                    ' MyBase.Delete has already removed the row from the table, so here only the
                    ' loaded copy is removed and the change accepted on the current row.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges is passed adAffectCurrent, the ADO value that limits an
                    ' operation to the current record. The other loaded rows are left as they
                    ' were.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' RestaurarPosicaoFiltro runs whether or not a matching row was found. The saved
                ' position and filter are therefore restored on both paths.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw 
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row, EOF or BOF is
    ''' true and the returned object keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As ContratosHistInfo

        Dim objContratosHistInfo As ContratosHistInfo = New ContratosHistInfo()

        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

            ' These four columns are copied without a null test. So are Num_conthist,
            ' TipoCont_ContHist, TipoServMat_ContHist, the two CasaDec columns and
            ' AdiantParcial_contHist, the same ten columns AddNew copies unconditionally.
            objContratosHistInfo.Empresa_ContHist = Me.Empresa_ContHist
            objContratosHistInfo.Cod_ContHist = Me.Cod_ContHist
            objContratosHistInfo.Obra_ContHist = Me.Obra_ContHist
            objContratosHistInfo.CodPes_ContHist = Me.CodPes_ContHist
            ' Nothing is written to the info object for a NULL column, so that field stays at its
            ' default.
            If Not Me.IsColumnNull("Objeto_ContHist") Then
                objContratosHistInfo.Objeto_ContHist = Me.Objeto_ContHist
        	End If
        	' These tests pass string literals rather than ColumnNames constants, so each literal
        	' must stay equal to its column name.
        	If Not Me.IsColumnNull("DtCriacao_ContHist") Then
                objContratosHistInfo.DtCriacao_ContHist = Me.DtCriacao_ContHist
        	End If
        	If Not Me.IsColumnNull("DtInicio_ContHist") Then
                objContratosHistInfo.DtInicio_ContHist = Me.DtInicio_ContHist
        	End If
        	If Not Me.IsColumnNull("DtFim_ContHist") Then
                objContratosHistInfo.DtFim_ContHist = Me.DtFim_ContHist
        	End If
        	If Not Me.IsColumnNull("Quem_ContHist") Then
                objContratosHistInfo.Quem_ContHist = Me.Quem_ContHist
        	End If
        	If Not Me.IsColumnNull("Situacao_ContHist") Then
                objContratosHistInfo.Situacao_ContHist = Me.Situacao_ContHist
        	End If
        	If Not Me.IsColumnNull("Tipo_ContHist") Then
                objContratosHistInfo.Tipo_ContHist = Me.Tipo_ContHist
        	End If
        	If Not Me.IsColumnNull("Estagio_ContHist") Then
                objContratosHistInfo.Estagio_ContHist = Me.Estagio_ContHist
        	End If
        	If Not Me.IsColumnNull("Obs_ContHist") Then
                objContratosHistInfo.Obs_ContHist = Me.Obs_ContHist
        	End If
        	If Not Me.IsColumnNull("Status_ContHist") Then
                objContratosHistInfo.Status_ContHist = Me.Status_ContHist
        	End If
        	If Not Me.IsColumnNull("CondPag_ContHist") Then
                objContratosHistInfo.CondPag_ContHist = Me.CondPag_ContHist
        	End If
        	If Not Me.IsColumnNull("EndPag_ContHist") Then
                objContratosHistInfo.EndPag_ContHist = Me.EndPag_ContHist
        	End If
        	If Not Me.IsColumnNull("CondEnt_ContHist") Then
                objContratosHistInfo.CondEnt_ContHist = Me.CondEnt_ContHist
        	End If
        	If Not Me.IsColumnNull("TipoPgto_ContHist") Then
                objContratosHistInfo.TipoPgto_ContHist = Me.TipoPgto_ContHist
        	End If
        	If Not Me.IsColumnNull("TipoEndPag_ContHist") Then
                objContratosHistInfo.TipoEndPag_ContHist = Me.TipoEndPag_ContHist
        	End If
            objContratosHistInfo.Num_conthist = Me.Num_conthist
            objContratosHistInfo.TipoCont_ContHist = Me.TipoCont_ContHist
        	If Not Me.IsColumnNull("EmpPaga_ContHist") Then
                objContratosHistInfo.EmpPaga_ContHist = Me.EmpPaga_ContHist
        	End If
        	If Not Me.IsColumnNull("EmpFatura_ContHist") Then
                objContratosHistInfo.EmpFatura_ContHist = Me.EmpFatura_ContHist
        	End If
        	If Not Me.IsColumnNull("TotalReaj_ContHist") Then
                objContratosHistInfo.TotalReaj_ContHist = Me.TotalReaj_ContHist
        	End If
            objContratosHistInfo.TipoServMat_ContHist = Me.TipoServMat_ContHist
            objContratosHistInfo.CasaDecQtde_ContHist = Me.CasaDecQtde_ContHist
            objContratosHistInfo.CasaDecPreco_ContHist = Me.CasaDecPreco_ContHist
        	If Not Me.IsColumnNull("MotivoAlter_contHist") Then
                objContratosHistInfo.MotivoAlter_contHist = Me.MotivoAlter_contHist
        	End If
        	If Not Me.IsColumnNull("CarenciaBloqueioPrazo_conthist") Then
                objContratosHistInfo.CarenciaBloqueioPrazo_conthist = Me.CarenciaBloqueioPrazo_conthist
        	End If
            objContratosHistInfo.AdiantParcial_contHist = Me.AdiantParcial_contHist

        End If

        ' Each call returns a new info object holding the values read at the time of the call.
        Return objContratosHistInfo
    End Function

#End Region	

End Class
