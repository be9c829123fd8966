' Maps the ContratoPl table onto an ADO-recordset entity built on SqlClientEntity. Typed
' properties read and write the ten columns of the current row. The load, insert, update and
' delete statements are assembled from the shared Parameters factory and the eight-column key.
' Queries are composed through three lazily created proxies, Where, Aggregate and Joins, whose
' per-column properties register conditions on the base Query object as a side effect of being
' read. Methods that take a ContratoPlInfo first check the four string key columns, then defer to
' the base class; AddNew and Delete also reposition and edit the loaded rows.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so instances come from a derived class. The QuerySource set in the
''' constructor is the table name that every hand-built statement and every where registration below
''' refers to.
''' </summary>
Public MustInherit Class _ContratoPl
    Inherits SqlClientEntity
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property hands its slot to GetField
    ''' together with the column name. Nothing in this class assigns the slots, so they start as
    ''' Nothing.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity. The per-column
    ''' WhereParameter caches inside it therefore survive between queries until WhereClauseReset is
    ''' called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and kept afterwards. Its cached aggregate parameters
    ''' persist until AggregateClauseReset is called.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Built and handed to Query.SetJoins on the first read of Joins. Every later read returns this
    ''' same list object.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource names the table. LoadAll, LoadByPrimaryKey, the insert and delete commands
        ' and each where registration all read it, so changing it retargets all of them at once.
        Me.QuerySource = "ContratoPl"
    End Sub

#Region "Where and Aggregate Clause Object Proxy"

    ''' <summary>
    ''' Used to query over the ContratoPl table.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The null test means at most one WhereClause exists per entity. Later reads never
            ' rebuild it, so conditions cached in it are kept until reset.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Used to for aggregates over the ContratoPl table.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy, create-once rule as Where, here for the aggregate proxy.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Parameters subClasses"
    ''' <summary>
    ''' Factory for the ADO parameter of each column. Every property calls CriaADODBAParameter
    ''' afresh on each read instead of returning a stored object, so two reads of the same property
    ''' are two factory calls. The names carry an '@' prefix, which the insert and join code strips
    ''' to recover the bare column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_ContPl() As UAUADODB.Parameter
            Get
                ' Numeric columns pass size 0. The string columns below pass their lengths: 5 for
                ' Obra_ContPl, 10 for Ins_ContPl and Serv_ContPl, and 50 for Item_ContPl.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ContPl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCont_ContPl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCont_ContPl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ContPl() As UAUADODB.Parameter
            Get
                ' Obra_ContPl is a key column. LoadByPrimaryKey, GetDeleteCommand and the null
                ' check in ValidaDadosNotNull all include it.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ContPl", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Ins_ContPl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ins_ContPl", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_ContPl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_ContPl", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Item_ContPl() As UAUADODB.Parameter
            Get
                ' Item_ContPl has the widest string parameter, 50 characters, and is one of the
                ' four string key columns checked for Nothing before AddNew, Insert and Alter.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_ContPl", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Produto_ContPl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Produto_ContPl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_ContPl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_ContPl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorVinc_ContPl() As UAUADODB.Parameter
            Get
                ' The two Valor columns use the ADO adDouble type instead of a SqlDbType. They go
                ' through the overload of CriaADODBAParameter that takes the two extra arguments
                ' 18 and 6. They are not key columns, so only the insert and update paths carry
                ' them.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorVinc_ContPl", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAprov_ContPl() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorAprov_ContPl", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Instance-property twin of ColumnNames, marked ComClass, so COM callers get the same names as
    ''' properties on an object; ColumnNamesCOM hands out a cached instance. It lists the ten table
    ''' columns and has no entry for Saldo_ContPL.
    ''' </summary>
    <ComClass()>
    Public Class ContratoPlColumnNames

        Public ReadOnly Property Empresa_ContPl() As String
            Get
                Return "Empresa_ContPl"
            End Get
        End Property

        Public ReadOnly Property CodCont_ContPl() As String
            Get
                Return "CodCont_ContPl"
            End Get
        End Property

        Public ReadOnly Property Obra_ContPl() As String
            Get
                Return "Obra_ContPl"
            End Get
        End Property

        Public ReadOnly Property Ins_ContPl() As String
            Get
                Return "Ins_ContPl"
            End Get
        End Property

        Public ReadOnly Property Serv_ContPl() As String
            Get
                Return "Serv_ContPl"
            End Get
        End Property

        Public ReadOnly Property Item_ContPl() As String
            Get
                Return "Item_ContPl"
            End Get
        End Property

        Public ReadOnly Property Produto_ContPl() As String
            Get
                Return "Produto_ContPl"
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPl() As String
            Get
                Return "Contrato_ContPl"
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPl() As String
            Get
                Return "ValorVinc_ContPl"
            End Get
        End Property

        Public ReadOnly Property ValorAprov_ContPl() As String
            Get
                Return "ValorAprov_ContPl"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants used by the where, aggregate and join builders and by the NULL checks in the s_
    ''' properties. Each string spells the same text as the matching parameter name without its '@'.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_ContPl As String = "Empresa_ContPl"
        Public Const CodCont_ContPl As String = "CodCont_ContPl"
        Public Const Obra_ContPl As String = "Obra_ContPl"
        Public Const Ins_ContPl As String = "Ins_ContPl"
        Public Const Serv_ContPl As String = "Serv_ContPl"
        Public Const Item_ContPl As String = "Item_ContPl"
        Public Const Produto_ContPl As String = "Produto_ContPl"
        Public Const Contrato_ContPl As String = "Contrato_ContPl"
        Public Const ValorVinc_ContPl As String = "ValorVinc_ContPl"
        Public Const ValorAprov_ContPl As String = "ValorAprov_ContPl"
        ' Computed by GerContratos.ConsultarVinculosContratoComPL: ValorVinc_ContPl - ValorAprov_ContPl.
        Public Const Saldo_ContPL As String = "Saldo_ContPL"
    End Class
#End Region

    ''' <summary>
    ''' Passes straight to the base, so a blank row is added with no values set. The overload
    ''' further down, which takes a ContratoPlInfo, also fills the row and may reuse an existing
    ''' one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Reads every row of the table with no parameters. The Boolean returned is whatever
        ' LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Loads by all eight key columns. The signature lists the keys alphabetically, which matches
    ''' GetPrimaryKeyFields. The dictionary below is filled in table-column order. The two Valor
    ''' columns are not part of the key and never appear here.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodCont_ContPl As Integer, Contrato_ContPl As Integer, Empresa_ContPl As Short, Ins_ContPl As String, Item_ContPl As String, Obra_ContPl As String, Produto_ContPl As Integer, Serv_ContPl As String) As Boolean

        ' The ListDictionary is keyed by the ADO Parameter object, with the argument as its value.
        ' CriaDeclaracaoParametros turns it into leading SQL text, and the same dictionary is
        ' passed to LoadFromSql.
        Dim parms As ListDictionary = New ListDictionary()
        Dim whereSQL = ""
        parms.Add(_ContratoPl.Parameters.Empresa_ContPl, Empresa_ContPl)

        parms.Add(_ContratoPl.Parameters.CodCont_ContPl, CodCont_ContPl)

        parms.Add(_ContratoPl.Parameters.Obra_ContPl, Obra_ContPl)

        parms.Add(_ContratoPl.Parameters.Ins_ContPl, Ins_ContPl)

        parms.Add(_ContratoPl.Parameters.Serv_ContPl, Serv_ContPl)

        parms.Add(_ContratoPl.Parameters.Item_ContPl, Item_ContPl)

        parms.Add(_ContratoPl.Parameters.Produto_ContPl, Produto_ContPl)

        parms.Add(_ContratoPl.Parameters.Contrato_ContPl, Contrato_ContPl)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' whereSQL is still empty here, so this text ends in 'WHERE '. The key condition produced
        ' on the next line is appended only in the LoadFromSql call. The final text is therefore
        ' the declaration text, then SELECT * FROM [ContratoPl] WHERE, then the key condition.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSQL

        whereSQL = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + whereSQL, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Filled lazily by ColumnNamesCOM, so every caller on this entity gets the same
    ''' ContratoPlColumnNames instance.
    ''' </summary>
    Private mb As ContratoPlColumnNames
    Public Function ColumnNamesCOM() As ContratoPlColumnNames

        If (mb Is Nothing) Then
            mb = New ContratoPlColumnNames()
        End If
        Return mb

    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Per-column entry point for filters. Each property returns a WhereParameter that was
    ''' registered with the entity's Query on its first read and then cached. Reading
    ''' Where.Obra_ContPl twice therefore yields one shared condition. TearOff is the path for
    ''' adding another independent condition on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff itself is cached, but its properties are not. Each read of a TearOff property
        ''' creates and registers a new condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "Where Parameter TearOff's"
        ''' <summary>
        ''' Builds one Equal condition per read and registers it under the entity's QuerySource.
        ''' Nothing is cached here, so three reads of the same property add three conditions to the
        ''' Query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_ContPl() As WhereParameter
                Get
                    ' Column name, fresh parameter and Equal operand are fixed at creation. The
                    ' same reference passed to AddWhereParemeter is returned, so the caller can
                    ' set its value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ContPl, _ContratoPl.Parameters.Empresa_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCont_ContPl() As WhereParameter
                Get
                    ' Same pattern as Empresa_ContPl: a new Equal condition on CodCont_ContPl,
                    ' registered under QuerySource on every read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_ContPl, _ContratoPl.Parameters.CodCont_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ContPl, _ContratoPl.Parameters.Obra_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ContPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_ContPl, _ContratoPl.Parameters.Ins_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_ContPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_ContPl, _ContratoPl.Parameters.Serv_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_ContPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_ContPl, _ContratoPl.Parameters.Item_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_ContPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_ContPl, _ContratoPl.Parameters.Produto_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ContPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_ContPl, _ContratoPl.Parameters.Contrato_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorVinc_ContPl() As WhereParameter
                Get
                    ' Conditions on the Valor columns are built exactly like the key-column ones,
                    ' with an Equal operand and the adDouble parameter from the factory.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorVinc_ContPl, _ContratoPl.Parameters.ValorVinc_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAprov_ContPl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAprov_ContPl, _ContratoPl.Parameters.ValorAprov_ContPl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it; later reads return
        ''' the cached one. Repeated access therefore never adds duplicates until WhereClauseReset
        ''' clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_ContPl() As WhereParameter
            Get
                If _Empresa_ContPl_W Is Nothing Then
                    _Empresa_ContPl_W = TearOff.Empresa_ContPl
                End If
                Return _Empresa_ContPl_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like Empresa_ContPl. Only the first read reaches TearOff and registers a
        ''' condition.
        ''' </summary>
        Public ReadOnly Property CodCont_ContPl() As WhereParameter
            Get
                If _CodCont_ContPl_W Is Nothing Then
                    _CodCont_ContPl_W = TearOff.CodCont_ContPl
                End If
                Return _CodCont_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Obra_ContPl() As WhereParameter
            Get
                If _Obra_ContPl_W Is Nothing Then
                    _Obra_ContPl_W = TearOff.Obra_ContPl
                End If
                Return _Obra_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Ins_ContPl() As WhereParameter
            Get
                If _Ins_ContPl_W Is Nothing Then
                    _Ins_ContPl_W = TearOff.Ins_ContPl
                End If
                Return _Ins_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Serv_ContPl() As WhereParameter
            Get
                If _Serv_ContPl_W Is Nothing Then
                    _Serv_ContPl_W = TearOff.Serv_ContPl
                End If
                Return _Serv_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Item_ContPl() As WhereParameter
            Get
                If _Item_ContPl_W Is Nothing Then
                    _Item_ContPl_W = TearOff.Item_ContPl
                End If
                Return _Item_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Produto_ContPl() As WhereParameter
            Get
                If _Produto_ContPl_W Is Nothing Then
                    _Produto_ContPl_W = TearOff.Produto_ContPl
                End If
                Return _Produto_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPl() As WhereParameter
            Get
                If _Contrato_ContPl_W Is Nothing Then
                    _Contrato_ContPl_W = TearOff.Contrato_ContPl
                End If
                Return _Contrato_ContPl_W
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPl() As WhereParameter
            Get
                If _ValorVinc_ContPl_W Is Nothing Then
                    _ValorVinc_ContPl_W = TearOff.ValorVinc_ContPl
                End If
                Return _ValorVinc_ContPl_W
            End Get
        End Property

        ''' <summary>
        ''' The last of the ten cached where properties. Each follows the same read-once, then
        ''' return-cached rule.
        ''' </summary>
        Public ReadOnly Property ValorAprov_ContPl() As WhereParameter
            Get
                If _ValorAprov_ContPl_W Is Nothing Then
                    _ValorAprov_ContPl_W = TearOff.ValorAprov_ContPl
                End If
                Return _ValorAprov_ContPl_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both halves of the where state: the ten cached parameters here and the list held
        ''' by the Query. Clearing only the caches would leave the old conditions in the Query.
        ''' Flushing only the Query would leave these properties returning parameters that are no
        ''' longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_ContPl_W = Nothing
            _CodCont_ContPl_W = Nothing
            _Obra_ContPl_W = Nothing
            _Ins_ContPl_W = Nothing
            _Serv_ContPl_W = Nothing
            _Item_ContPl_W = Nothing
            _Produto_ContPl_W = Nothing
            _Contrato_ContPl_W = Nothing
            _ValorVinc_ContPl_W = Nothing
            _ValorAprov_ContPl_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Cache slots, one per column. Each is filled on the first read of its property and
        ''' emptied by WhereClauseReset.
        ''' </summary>
        Private _Empresa_ContPl_W As WhereParameter = Nothing
        Private _CodCont_ContPl_W As WhereParameter = Nothing
        Private _Obra_ContPl_W As WhereParameter = Nothing
        Private _Ins_ContPl_W As WhereParameter = Nothing
        Private _Serv_ContPl_W As WhereParameter = Nothing
        Private _Item_ContPl_W As WhereParameter = Nothing
        Private _Produto_ContPl_W As WhereParameter = Nothing
        Private _Contrato_ContPl_W As WhereParameter = Nothing
        Private _ValorVinc_ContPl_W As WhereParameter = Nothing
        Private _ValorAprov_ContPl_W As WhereParameter = Nothing
        ''' <summary>
        ''' _entity is reached by the nested TearOff class through _clause._entity to get at the
        ''' Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, but for aggregate parameters. Registration here passes
    ''' only the parameter, with no QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Cached tear-off object. Its properties still create and register a new aggregate
        ''' parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every read creates and registers a new AggregateParameter. The cached properties of
        ''' AggregateClause are the path that avoids duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ContPl() As AggregateParameter
                Get
                    ' Built from the column name and a fresh parameter from the Parameters
                    ' factory. No operand is given, unlike the where conditions.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ContPl, Parameters.Empresa_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCont_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_ContPl, Parameters.CodCont_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ContPl, Parameters.Obra_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_ContPl, Parameters.Ins_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_ContPl, Parameters.Serv_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_ContPl, Parameters.Item_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_ContPl, Parameters.Produto_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_ContPl, Parameters.Contrato_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorVinc_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorVinc_ContPl, Parameters.ValorVinc_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAprov_ContPl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorAprov_ContPl, Parameters.ValorAprov_ContPl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers through TearOff and caches the result. Later reads reuse it
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_ContPl() As AggregateParameter
            Get
                If _Empresa_ContPl_W Is Nothing Then
                    _Empresa_ContPl_W = TearOff.Empresa_ContPl
                End If
                Return _Empresa_ContPl_W
            End Get
        End Property

        Public ReadOnly Property CodCont_ContPl() As AggregateParameter
            Get
                If _CodCont_ContPl_W Is Nothing Then
                    _CodCont_ContPl_W = TearOff.CodCont_ContPl
                End If
                Return _CodCont_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Obra_ContPl() As AggregateParameter
            Get
                If _Obra_ContPl_W Is Nothing Then
                    _Obra_ContPl_W = TearOff.Obra_ContPl
                End If
                Return _Obra_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Ins_ContPl() As AggregateParameter
            Get
                If _Ins_ContPl_W Is Nothing Then
                    _Ins_ContPl_W = TearOff.Ins_ContPl
                End If
                Return _Ins_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Serv_ContPl() As AggregateParameter
            Get
                If _Serv_ContPl_W Is Nothing Then
                    _Serv_ContPl_W = TearOff.Serv_ContPl
                End If
                Return _Serv_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Item_ContPl() As AggregateParameter
            Get
                If _Item_ContPl_W Is Nothing Then
                    _Item_ContPl_W = TearOff.Item_ContPl
                End If
                Return _Item_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Produto_ContPl() As AggregateParameter
            Get
                If _Produto_ContPl_W Is Nothing Then
                    _Produto_ContPl_W = TearOff.Produto_ContPl
                End If
                Return _Produto_ContPl_W
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPl() As AggregateParameter
            Get
                If _Contrato_ContPl_W Is Nothing Then
                    _Contrato_ContPl_W = TearOff.Contrato_ContPl
                End If
                Return _Contrato_ContPl_W
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPl() As AggregateParameter
            Get
                If _ValorVinc_ContPl_W Is Nothing Then
                    _ValorVinc_ContPl_W = TearOff.ValorVinc_ContPl
                End If
                Return _ValorVinc_ContPl_W
            End Get
        End Property

        Public ReadOnly Property ValorAprov_ContPl() As AggregateParameter
            Get
                If _ValorAprov_ContPl_W Is Nothing Then
                    _ValorAprov_ContPl_W = TearOff.ValorAprov_ContPl
                End If
                Return _ValorAprov_ContPl_W
            End Get
        End Property

        ''' <summary>
        ''' Mirrors WhereClauseReset. It drops the cached aggregate parameters and flushes the
        ''' Query's aggregate list, leaving where conditions untouched.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_ContPl_W = Nothing
            _CodCont_ContPl_W = Nothing
            _Obra_ContPl_W = Nothing
            _Ins_ContPl_W = Nothing
            _Serv_ContPl_W = Nothing
            _Item_ContPl_W = Nothing
            _Produto_ContPl_W = Nothing
            _Contrato_ContPl_W = Nothing
            _ValorVinc_ContPl_W = Nothing
            _ValorAprov_ContPl_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache slots for the aggregate properties, emptied together by AggregateClauseReset.
        ''' </summary>
        Private _Empresa_ContPl_W As AggregateParameter = Nothing
        Private _CodCont_ContPl_W As AggregateParameter = Nothing
        Private _Obra_ContPl_W As AggregateParameter = Nothing
        Private _Ins_ContPl_W As AggregateParameter = Nothing
        Private _Serv_ContPl_W As AggregateParameter = Nothing
        Private _Item_ContPl_W As AggregateParameter = Nothing
        Private _Produto_ContPl_W As AggregateParameter = Nothing
        Private _Contrato_ContPl_W As AggregateParameter = Nothing
        Private _ValorVinc_ContPl_W As AggregateParameter = Nothing
        Private _ValorAprov_ContPl_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	'Aggregate Clause 

    ''' <summary>
    ''' Wraps one JoinParameter and exposes conditions for joining ContratoPl columns against it.
    ''' The per-column caches live on this wrapper, but JoinsProxy builds a new wrapper on each
    ''' indexer read. Deduplication across reads therefore comes from the JoinConditions lookup in
    ''' the tear-off, not from these caches.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built around the JoinParameter rather than this wrapper. Two wrappers
        ''' over the same JoinParameter thus consult the same JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to JoinParameter to add a column of the joined table to the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and this wrapper's caches together. Clearing only
        ''' the dictionary would leave the cached properties returning conditions no longer in it.
        ''' It is Protected, so only subclasses can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_ContPl_J = Nothing
            Me._CodCont_ContPl_J = Nothing
            Me._Obra_ContPl_J = Nothing
            Me._Ins_ContPl_J = Nothing
            Me._Serv_ContPl_J = Nothing
            Me._Item_ContPl_J = Nothing
            Me._Produto_ContPl_J = Nothing
            Me._Contrato_ContPl_J = Nothing
            Me._ValorVinc_ContPl_J = Nothing
            Me._ValorAprov_ContPl_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition keyed by column name. Without a FromJoinClause, the key is
        ''' the bare column from the parameter name, so Parameters.Obra_ContPl gives 'Obra_ContPl'.
        ''' With a FromJoinClause whose JoinedAlias is 'C', the key becomes '[C].[Obra_ContPl]'. If
        ''' the key already exists, the stored condition is returned unchanged and the Operand
        ''' argument has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Can compare to another table
            Dim ColumnName As String
            If (FromJoinClause Is Nothing) Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                Return Me._joinparameter.JoinConditions(ColumnName)
            End If

            ' Created with an empty third argument and Nothing for the last two. The tear-off
            ' conditions instead pass 'ContratoPl' as the last argument.
            Dim joinc As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(joinc)

            Return joinc
        End Function

        ''' <summary>
        ''' Cached per wrapper. Because the tear-off reuses existing conditions by name, a fresh
        ''' wrapper still ends up with the same JoinCondition.
        ''' </summary>
        Public ReadOnly Property Empresa_ContPl() As JoinCondition
            Get
                If _Empresa_ContPl_J Is Nothing Then
                    _Empresa_ContPl_J = TearOff.Empresa_ContPl
                End If
                Return _Empresa_ContPl_J
            End Get
        End Property

        Public ReadOnly Property CodCont_ContPl() As JoinCondition
            Get
                If _CodCont_ContPl_J Is Nothing Then
                    _CodCont_ContPl_J = TearOff.CodCont_ContPl
                End If
                Return _CodCont_ContPl_J
            End Get
        End Property

        Public ReadOnly Property Obra_ContPl() As JoinCondition
            Get
                If _Obra_ContPl_J Is Nothing Then
                    _Obra_ContPl_J = TearOff.Obra_ContPl
                End If
                Return _Obra_ContPl_J
            End Get
        End Property

        Public ReadOnly Property Ins_ContPl() As JoinCondition
            Get
                If _Ins_ContPl_J Is Nothing Then
                    _Ins_ContPl_J = TearOff.Ins_ContPl
                End If
                Return _Ins_ContPl_J
            End Get
        End Property

        Public ReadOnly Property Serv_ContPl() As JoinCondition
            Get
                If _Serv_ContPl_J Is Nothing Then
                    _Serv_ContPl_J = TearOff.Serv_ContPl
                End If
                Return _Serv_ContPl_J
            End Get
        End Property

        Public ReadOnly Property Item_ContPl() As JoinCondition
            Get
                If _Item_ContPl_J Is Nothing Then
                    _Item_ContPl_J = TearOff.Item_ContPl
                End If
                Return _Item_ContPl_J
            End Get
        End Property

        Public ReadOnly Property Produto_ContPl() As JoinCondition
            Get
                If _Produto_ContPl_J Is Nothing Then
                    _Produto_ContPl_J = TearOff.Produto_ContPl
                End If
                Return _Produto_ContPl_J
            End Get
        End Property

        Public ReadOnly Property Contrato_ContPl() As JoinCondition
            Get
                If _Contrato_ContPl_J Is Nothing Then
                    _Contrato_ContPl_J = TearOff.Contrato_ContPl
                End If
                Return _Contrato_ContPl_J
            End Get
        End Property

        Public ReadOnly Property ValorVinc_ContPl() As JoinCondition
            Get
                If _ValorVinc_ContPl_J Is Nothing Then
                    _ValorVinc_ContPl_J = TearOff.ValorVinc_ContPl
                End If
                Return _ValorVinc_ContPl_J
            End Get
        End Property

        Public ReadOnly Property ValorAprov_ContPl() As JoinCondition
            Get
                If _ValorAprov_ContPl_J Is Nothing Then
                    _ValorAprov_ContPl_J = TearOff.ValorAprov_ContPl
                End If
                Return _ValorAprov_ContPl_J
            End Get
        End Property


        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties look up the JoinParameter's
        ''' conditions by column name before creating one. Repeated reads, even through different
        ''' JoinClause wrappers, return the same condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            Public ReadOnly Property Empresa_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Empresa_ContPl") Then
                        where = _clause.JoinConditions("Empresa_ContPl")
                    Else
                        ' Creates a new condition with an Equal operand and 'ContratoPl' as its
                        ' last argument. It is then added to the JoinParameter so the next lookup
                        ' by this name finds it.
                        where = New JoinCondition(ColumnNames.Empresa_ContPl, Parameters.Empresa_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCont_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("CodCont_ContPl") Then
                        where = _clause.JoinConditions("CodCont_ContPl")
                    Else
                        ' Same find-or-create rule as Empresa_ContPl, keyed by the literal
                        ' 'CodCont_ContPl'.
                        where = New JoinCondition(ColumnNames.CodCont_ContPl, Parameters.CodCont_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Obra_ContPl") Then
                        where = _clause.JoinConditions("Obra_ContPl")
                    Else
                        where = New JoinCondition(ColumnNames.Obra_ContPl, Parameters.Obra_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Ins_ContPl") Then
                        where = _clause.JoinConditions("Ins_ContPl")
                    Else
                        where = New JoinCondition(ColumnNames.Ins_ContPl, Parameters.Ins_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Serv_ContPl") Then
                        where = _clause.JoinConditions("Serv_ContPl")
                    Else
                        where = New JoinCondition(ColumnNames.Serv_ContPl, Parameters.Serv_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Item_ContPl") Then
                        where = _clause.JoinConditions("Item_ContPl")
                    Else
                        where = New JoinCondition(ColumnNames.Item_ContPl, Parameters.Item_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Produto_ContPl") Then
                        where = _clause.JoinConditions("Produto_ContPl")
                    Else
                        where = New JoinCondition(ColumnNames.Produto_ContPl, Parameters.Produto_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Contrato_ContPl") Then
                        where = _clause.JoinConditions("Contrato_ContPl")
                    Else
                        where = New JoinCondition(ColumnNames.Contrato_ContPl, Parameters.Contrato_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorVinc_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorVinc_ContPl") Then
                        where = _clause.JoinConditions("ValorVinc_ContPl")
                    Else
                        where = New JoinCondition(ColumnNames.ValorVinc_ContPl, Parameters.ValorVinc_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAprov_ContPl() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValorAprov_ContPl") Then
                        where = _clause.JoinConditions("ValorAprov_ContPl")
                    Else
                        ' Last of the ten find-or-create join properties. The literal key and the
                        ' ColumnNames constant spell the same column.
                        where = New JoinCondition(ColumnNames.ValorAprov_ContPl, Parameters.ValorAprov_ContPl, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoPl")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches, emptied by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_ContPl_J As JoinCondition = Nothing
        Private _CodCont_ContPl_J As JoinCondition = Nothing
        Private _Obra_ContPl_J As JoinCondition = Nothing
        Private _Ins_ContPl_J As JoinCondition = Nothing
        Private _Serv_ContPl_J As JoinCondition = Nothing
        Private _Item_ContPl_J As JoinCondition = Nothing
        Private _Produto_ContPl_J As JoinCondition = Nothing
        Private _Contrato_ContPl_J As JoinCondition = Nothing
        Private _ValorVinc_ContPl_J As JoinCondition = Nothing
        Private _ValorAprov_ContPl_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' List of join parameters, keyed by alias. The entity registers it with its Query through the
    ''' Joins property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause for a known alias, or Nothing for an unknown one. Callers must
        ''' therefore test the result before reading columns off it.
        ''' </summary>
        Public Default ReadOnly Property JoinedQuery(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins runs only on the first read. Every later read returns the same list object.
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the current row's column as Short through the base accessors. Which row is
    ''' current depends on the cursor, as moved by Item or FindByPrimaryKey. GetField pairs the slot
    ''' from fields with the column name.
    ''' </summary>
    Public Overridable Property Empresa_ContPl() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ContPl, "Empresa_ContPl"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ContPl, "Empresa_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column in which String.Empty stands for NULL both ways: a NULL column
    ''' reads as '', and assigning '' calls SetColumnNull. VB's = operator treats Nothing as equal
    ''' to an empty string, so assigning Nothing also sets NULL.
    ''' </summary>
    Public Overridable Property s_Empresa_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.Empresa_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ContPl, "Empresa_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_ContPl)
            Else
                ' Non-empty text is converted by SetShortAsString and then stored through the
                ' typed setter above.
                Me.Empresa_ContPl = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property CodCont_ContPl() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodCont_ContPl, "CodCont_ContPl"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodCont_ContPl, "CodCont_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule as s_Empresa_ContPl. Non-empty text goes through SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_CodCont_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.CodCont_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCont_ContPl, "CodCont_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodCont_ContPl)
            Else
                Me.CodCont_ContPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property Obra_ContPl() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_ContPl, "Obra_ContPl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_ContPl, "Obra_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' For a string column the '' rule means an empty Obra_ContPl cannot be stored through this
    ''' property; it becomes NULL instead.
    ''' </summary>
    Public Overridable Property s_Obra_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.Obra_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ContPl, "Obra_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_ContPl)
            Else
                Me.Obra_ContPl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property Ins_ContPl() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Ins_ContPl, "Ins_ContPl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Ins_ContPl, "Ins_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule as s_Obra_ContPl, applied to Ins_ContPl.
    ''' </summary>
    Public Overridable Property s_Ins_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.Ins_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetStringAsString(MyBase.GetField(fields.Ins_ContPl, "Ins_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Ins_ContPl)
            Else
                Me.Ins_ContPl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property Serv_ContPl() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_ContPl, "Serv_ContPl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_ContPl, "Serv_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule, applied to Serv_ContPl.
    ''' </summary>
    Public Overridable Property s_Serv_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.Serv_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetStringAsString(MyBase.GetField(fields.Serv_ContPl, "Serv_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Serv_ContPl)
            Else
                Me.Serv_ContPl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property Item_ContPl() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_ContPl, "Item_ContPl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_ContPl, "Item_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule, applied to Item_ContPl.
    ''' </summary>
    Public Overridable Property s_Item_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.Item_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetStringAsString(MyBase.GetField(fields.Item_ContPl, "Item_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Item_ContPl)
            Else
                Me.Item_ContPl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property Produto_ContPl() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Produto_ContPl, "Produto_ContPl"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Produto_ContPl, "Produto_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule. Non-empty text goes through SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Produto_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.Produto_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_ContPl, "Produto_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Produto_ContPl)
            Else
                Me.Produto_ContPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property Contrato_ContPl() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_ContPl, "Contrato_ContPl"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_ContPl, "Contrato_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule, applied to Contrato_ContPl.
    ''' </summary>
    Public Overridable Property s_Contrato_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.Contrato_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_ContPl, "Contrato_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Contrato_ContPl)
            Else
                Me.Contrato_ContPl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column outside the key. AddNew and GetInfoData treat it as nullable and carry NULL
    ''' through explicitly.
    ''' </summary>
    Public Overridable Property ValorVinc_ContPl() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorVinc_ContPl, "ValorVinc_ContPl"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorVinc_ContPl, "ValorVinc_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule. Non-empty text goes through SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValorVinc_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.ValorVinc_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorVinc_ContPl, "ValorVinc_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValorVinc_ContPl)
            Else
                Me.ValorVinc_ContPl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property ValorAprov_ContPl() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorAprov_ContPl, "ValorAprov_ContPl"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorAprov_ContPl, "ValorAprov_ContPl"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule, applied to ValorAprov_ContPl.
    ''' </summary>
    Public Overridable Property s_ValorAprov_ContPl As String
        Get
            Dim Value As String
            If Me.IsColumnNull(ColumnNames.ValorAprov_ContPl) Then
                Value = String.Empty
            Else
                Value = MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAprov_ContPl, "ValorAprov_ContPl"))
            End If
            Return Value
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValorAprov_ContPl)
            Else
                Me.ValorAprov_ContPl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds the INSERT from the ten parameters that CreateParameters appends. Each name loses its
    ''' '@' and is bracketed, each gets a '?' placeholder, and ToString(0, Length - 1) cuts the
    ''' trailing comma. The result is INSERT INTO [ContratoPl]
    ''' ([Empresa_ContPl],...,[ValorAprov_ContPl]) VALUES (?,...,?), with ten placeholders.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strbCommand As New StringBuilder()
        Dim strbParams As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim Param As UAUADODB.Parameter
        For Each Param In cmd.Parameters
            strbCommand.Append("[")
            strbCommand.Append(Param.Name.Replace("@", ""))
            strbCommand.Append("],")
            strbParams.Append("?,")
        Next
        ' Both lists come from the same loop, so column order and placeholder order match. The
        ' trim would throw on an empty list, which does not arise here because CreateParameters
        ' appends ten parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
            strbCommand.ToString(0, strbCommand.Length - 1), strbParams.ToString(0, strbParams.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Appends the same ten parameters and lets the base GetSQLUpdate build the text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the eight key parameters, in table-column order. CriaDeclaracaoParametros
    ''' builds leading text from them, and the DELETE with the base key condition is added after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strbCommand As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_ContratoPl.Parameters.Empresa_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.CodCont_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Obra_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Ins_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Serv_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Item_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Produto_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Contrato_ContPl)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all ten parameters in table-column order. The INSERT text is derived from this
    ''' order, so reordering here reorders the columns and placeholders together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ContratoPl.Parameters.Empresa_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.CodCont_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Obra_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Ins_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Serv_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Item_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Produto_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.Contrato_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.ValorVinc_ContPl)
        cmd.Parameters.Append(_ContratoPl.Parameters.ValorAprov_ContPl)

    End Sub

    ''' <summary>
    ''' Dim myKeys(7) sets an upper bound of 7, giving eight slots, 0 to 7, one per key column. The
    ''' keys are listed alphabetically, matching the parameter order of LoadByPrimaryKey and the
    ''' key-based Delete, not the table-column order of CreateParameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim myKeys(7) As String

        myKeys(0) = "CodCont_ContPl"
        myKeys(1) = "Contrato_ContPl"
        myKeys(2) = "Empresa_ContPl"
        myKeys(3) = "Ins_ContPl"
        myKeys(4) = "Item_ContPl"
        myKeys(5) = "Obra_ContPl"
        myKeys(6) = "Produto_ContPl"
        myKeys(7) = "Serv_ContPl"

        Return myKeys
    End Function

    ''' <summary>
    ''' Moves the cursor to zero-based row Index by rewinding and stepping forward. With RowCount =
    ''' 5 and Index = 2, the last branch makes two MoveNext calls and ends on the third row. An
    ''' Index of 0 or below just rewinds to the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Any Index at or past RowCount moves forward once per row after the first from the
        ' rewound position, which leaves the cursor on the last row. For example, with
        ' RowCount = 3 and Index = 5, there are two MoveNext calls.
        If Index >= MyBase.RowCount Then
            ' When RowCount is 0, any non-negative Index passes the first test, and the loop 0 To
            ' -2 does not run, so only Rewind happens.
            MyBase.Rewind()
            For z As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For z As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If

    End Sub
    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter. The Catch rethrows with a bare
    ''' Throw, which keeps the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(objContratoPlInfo As ContratoPlInfo)

        Try
            ValidaDadosNotNull(objContratoPlInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(CodCont_ContPl As Integer, Contrato_ContPl As Integer, Empresa_ContPl As Short, Ins_ContPl As String, Item_ContPl As String, Obra_ContPl As String, Produto_ContPl As Integer, Serv_ContPl As String)

    End Sub

    ''' <summary>
    ''' Checks only the four string key columns; the other key columns are value types and cannot be
    ''' Nothing. An empty string passes. Missing names are joined with a trailing comma, so if
    ''' Obra_ContPl and Item_ContPl are both Nothing the message is 'Obra_ContPl,Item_ContPl,'.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objContratoPlInfo As ContratoPlInfo)

        Dim Msg As String = ""

        Try

            If (objContratoPlInfo.Obra_ContPl Is Nothing) Then Msg = Msg + "Obra_ContPl" + ","

            If (objContratoPlInfo.Ins_ContPl Is Nothing) Then Msg = Msg + "Ins_ContPl" + ","

            If (objContratoPlInfo.Serv_ContPl Is Nothing) Then Msg = Msg + "Serv_ContPl" + ","

            If (objContratoPlInfo.Item_ContPl Is Nothing) Then Msg = Msg + "Item_ContPl" + ","

            If (Msg <> "") Then
                ' The collected names go in as the second argument, and the first argument is
                ' empty.
                Throw New ExceptionValoresInvalidos("", Msg)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Acts as add-or-overwrite within the loaded rows. When FindByPrimaryKey does not end at EOF,
    ''' the values below overwrite the row it found; otherwise a blank row is added first. For
    ''' example, with three rows loaded and the key matching the second, no row is added and the
    ''' second row is overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(objContratoPlInfo As ContratoPlInfo)

        Try

            ValidaDados(objContratoPlInfo)

            ' With no rows loaded, the search is skipped and a row is always added.
            If Me.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objContratoPlInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The eight key columns are copied unconditionally. ValidaDados has already ensured
            ' the four string keys are not Nothing.
            Empresa_ContPl = objContratoPlInfo.Empresa_ContPl
            CodCont_ContPl = objContratoPlInfo.CodCont_ContPl
            Obra_ContPl = objContratoPlInfo.Obra_ContPl
            Ins_ContPl = objContratoPlInfo.Ins_ContPl
            Serv_ContPl = objContratoPlInfo.Serv_ContPl
            Item_ContPl = objContratoPlInfo.Item_ContPl
            Produto_ContPl = objContratoPlInfo.Produto_ContPl
            Contrato_ContPl = objContratoPlInfo.Contrato_ContPl

            ' NULL-ness of the Valor columns is preserved: a NULL in the source sets NULL here
            ' instead of copying a default number.
            If (objContratoPlInfo.IsColumnNull(objContratoPlInfo.ColumnNames().ValorVinc_ContPl)) Then
                Me.SetColumnNull(objContratoPlInfo.ColumnNames().ValorVinc_ContPl)
            Else
                ValorVinc_ContPl = objContratoPlInfo.ValorVinc_ContPl
            End If

            If (objContratoPlInfo.IsColumnNull(objContratoPlInfo.ColumnNames().ValorAprov_ContPl)) Then
                Me.SetColumnNull(objContratoPlInfo.ColumnNames().ValorAprov_ContPl)
            Else
                ValorAprov_ContPl = objContratoPlInfo.ValorAprov_ContPl
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the whole object to the base Insert. Unlike AddNew, nothing here
    ''' touches the loaded rows or the cursor.
    ''' </summary>
    Public Overloads Sub Insert(objContratoPlInfo As ContratoPlInfo)

        Try
            ValidaDados(objContratoPlInfo)

            MyBase.Insert(objContratoPlInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the object to the base Alter, without moving the cursor or editing the
    ''' loaded rows here.
    ''' </summary>
    Public Overloads Sub Alter(objContratoPlInfo As ContratoPlInfo)

        Try
            ValidaDados(objContratoPlInfo)

            MyBase.Alter(objContratoPlInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Packs the eight key values into a ContratoPlInfo and defers to the other overload, so both
    ''' paths share its in-memory cleanup. The Valor fields are left at their defaults because they
    ''' are not part of the key.
    ''' </summary>
    Public Overloads Sub Delete(CodCont_ContPl As Integer, Contrato_ContPl As Integer, Empresa_ContPl As Short, Ins_ContPl As String, Item_ContPl As String, Obra_ContPl As String, Produto_ContPl As Integer, Serv_ContPl As String)

        Try

            ValidaDELETE(CodCont_ContPl, Contrato_ContPl, Empresa_ContPl, Ins_ContPl, Item_ContPl, Obra_ContPl, Produto_ContPl, Serv_ContPl)

            Dim objContratoPlInfo As New ContratoPlInfo()

            objContratoPlInfo.Empresa_ContPl = Empresa_ContPl

            objContratoPlInfo.CodCont_ContPl = CodCont_ContPl

            objContratoPlInfo.Obra_ContPl = Obra_ContPl

            objContratoPlInfo.Ins_ContPl = Ins_ContPl

            objContratoPlInfo.Serv_ContPl = Serv_ContPl

            objContratoPlInfo.Item_ContPl = Item_ContPl

            objContratoPlInfo.Produto_ContPl = Produto_ContPl

            objContratoPlInfo.Contrato_ContPl = Contrato_ContPl

            Me.Delete(objContratoPlInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Calls the base Delete, then removes the same key from the loaded set. Position and filter
    ''' are saved, the key is searched, the current row is deleted and accepted, and position and
    ''' filter are restored. Without this step, the loaded rows would still hold the key just passed
    ''' to the base Delete.
    ''' </summary>
    Public Overloads Sub Delete(objContratoPlInfo As ContratoPlInfo)

        Dim oContratoPl As ContratoPl = New ContratoPl()

        Try

            ValidaDELETE(objContratoPlInfo.CodCont_ContPl, objContratoPlInfo.Contrato_ContPl, objContratoPlInfo.Empresa_ContPl, objContratoPlInfo.Ins_ContPl, objContratoPlInfo.Item_ContPl, objContratoPlInfo.Obra_ContPl, objContratoPlInfo.Produto_ContPl, objContratoPlInfo.Serv_ContPl)

            MyBase.Delete(objContratoPlInfo)

            If Me.RowCount <> 0 Then

                Me.ArmazenarPosicaoEFiltro()

                ' A fresh key-only object is built, so the search uses exactly the eight key
                ' columns.
                Dim objContratoPlInfoKey As New ContratoPlInfo()

                objContratoPlInfoKey.Empresa_ContPl = objContratoPlInfo.Empresa_ContPl
                objContratoPlInfoKey.CodCont_ContPl = objContratoPlInfo.CodCont_ContPl
                objContratoPlInfoKey.Obra_ContPl = objContratoPlInfo.Obra_ContPl
                objContratoPlInfoKey.Ins_ContPl = objContratoPlInfo.Ins_ContPl
                objContratoPlInfoKey.Serv_ContPl = objContratoPlInfo.Serv_ContPl
                objContratoPlInfoKey.Item_ContPl = objContratoPlInfo.Item_ContPl
                objContratoPlInfoKey.Produto_ContPl = objContratoPlInfo.Produto_ContPl
                objContratoPlInfoKey.Contrato_ContPl = objContratoPlInfo.Contrato_ContPl

                MyBase.FindByPrimaryKey(objContratoPlInfoKey)

                If Not Me.DefaultView.EOF Then
                    ' Both the delete and the accept use adAffectCurrent, so only the row the
                    ' search found is affected; other rows and their pending edits are left alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Pairs with ArmazenarPosicaoEFiltro above. Both run only when rows were loaded.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As ContratoPlInfo

        Dim objContratoPlInfo As New ContratoPlInfo()

        ' The copy is skipped when EOF or BOF is true, which ADO reports when there is no
        ' current row. When the copy is skipped, the returned object keeps its defaults.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            objContratoPlInfo.Empresa_ContPl = Empresa_ContPl

            objContratoPlInfo.CodCont_ContPl = CodCont_ContPl

            objContratoPlInfo.Obra_ContPl = Obra_ContPl

            objContratoPlInfo.Ins_ContPl = Ins_ContPl

            objContratoPlInfo.Serv_ContPl = Serv_ContPl

            objContratoPlInfo.Item_ContPl = Item_ContPl

            objContratoPlInfo.Produto_ContPl = Produto_ContPl

            objContratoPlInfo.Contrato_ContPl = Contrato_ContPl


            ' The Valor columns are copied only when not NULL. A NULL leaves the info object's own
            ' default instead of a number read from the row.
            If Not MyBase.IsColumnNull("ValorVinc_ContPl") Then
                objContratoPlInfo.ValorVinc_ContPl = ValorVinc_ContPl
            End If


            If Not MyBase.IsColumnNull("ValorAprov_ContPl") Then
                objContratoPlInfo.ValorAprov_ContPl = ValorAprov_ContPl
            End If

        End If

        Return objContratoPlInfo

    End Function

    ''' <summary>
    ''' One ADO Field slot per column. The single instance, held in fields, is what each typed
    ''' property passes to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_ContPl As UAUADODB.Field
        Public Property CodCont_ContPl As UAUADODB.Field
        Public Property Obra_ContPl As UAUADODB.Field
        Public Property Ins_ContPl As UAUADODB.Field
        Public Property Serv_ContPl As UAUADODB.Field
        Public Property Item_ContPl As UAUADODB.Field
        Public Property Produto_ContPl As UAUADODB.Field
        Public Property Contrato_ContPl As UAUADODB.Field
        Public Property ValorVinc_ContPl As UAUADODB.Field
        Public Property ValorAprov_ContPl As UAUADODB.Field
    End Class

End Class
