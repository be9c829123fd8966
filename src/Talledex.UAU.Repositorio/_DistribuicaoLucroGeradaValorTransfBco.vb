' Maps rows of the DistribuicaoLucroGeradaValorTransfBco table onto an entity built on
' SqlClientEntity. Typed and string properties read and write the current row, the Load methods
' fill the entity from SELECT text, and the Get…Command overrides give the base class ADO commands
' for insert, update and delete. The nested Where, Aggregate and Joins builders register
' conditions on the entity's shared Query object and cache one object per column until their reset
' methods clear both the cache and the Query. Parameters, ColumnNames and the COM column-name
' class each repeat the same thirteen column names, and the insert command takes its column list
' from the parameter names, so the three must stay aligned. The info-object methods check required
' fields, then copy values between a DistribuicaoLucroGeradaValorTransfBcoInfo and the current
' row, or pass the info to the base Insert, Alter and Delete.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so it can only be used through a class that inherits it. Every SQL string and every
''' Where registration below takes the table name from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _DistribuicaoLucroGeradaValorTransfBco
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' LoadAll, LoadByPrimaryKey, the insert and delete commands and each Where registration
        ' read QuerySource. Setting it here means it is in place before any of them can run.
        Me.QuerySource = "DistribuicaoLucroGeradaValorTransfBco"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The Overloads AddNew that takes an info object, further down, is
    ''' the one that places values into the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameters, so the statement is plain text naming the table unbracketed, unlike
    ''' the bracketed name used in LoadByPrimaryKey and the commands. The Boolean returned is
    ''' whatever the base LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParams As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Id_dlgvt As Integer) As Boolean
        ' The dictionary is keyed by the Id_dlgvt Parameter object and holds the integer value.
        ' The same list then drives both the declaration text and the values LoadFromSql binds.
        Dim listParams As ListDictionary = New ListDictionary()
        listParams.Add(Parameters.Id_dlgvt, Id_dlgvt)
        ' The text from CriaDeclaracaoParametros must start the statement because the SELECT is
        ' appended after it. For Id 42 the result is that prefix, then SELECT * FROM
        ' [DistribuicaoLucroGeradaValorTransfBco] WHERE, then the base's primary-key condition,
        ' with 42 supplied through listParams.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE "
        Return MyBase.LoadFromSql(sql & MyBase.GetWherePrimaryKey(), listParams, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaValorTransfBcoColumnNames
        ' A Static local in an instance method belongs to that instance. Each entity therefore
        ' builds its column-name object on the first call and returns the same object on later
        ' calls.
        Static comColumnNames As DistribuicaoLucroGeradaValorTransfBcoColumnNames
        If comColumnNames Is Nothing Then
            comColumnNames = New DistribuicaoLucroGeradaValorTransfBcoColumnNames()
        End If
        Return comColumnNames
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Fluent filter builder obtained through the entity's Where property. It reaches the entity's
    ''' Query through _entity, and each column property hands back a WhereParameter that is already
    ''' registered there, so the caller only sets its value.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
#Region "TearOff's"
        ''' <summary>
        ''' Uncached access. Every property read here builds a new WhereParameter and adds it to the
        ''' Query. Reading TearOff.Data_dlgvt twice therefore registers two separate conditions on
        ''' that column, which is how a second condition on one column is obtained.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_dlgvt() As WhereParameter
                Get
                    ' The parameter pairs the column name with a Parameter of matching type and
                    ' the Equal operand. It is registered under QuerySource before being returned,
                    ' so the condition is in the Query whether or not the caller keeps the
                    ' reference.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgvt, Parameters.Id_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Iddlgv_dlgvt() As WhereParameter
                Get
                    ' Same build-and-register step as Id_dlgvt, on the integer column
                    ' Iddlgv_dlgvt.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlgv_dlgvt, Parameters.Iddlgv_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlgvt, Parameters.Empresa_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDeb_dlgvt() As WhereParameter
                Get
                    ' ContaDeb_dlgvt is matched through its VarChar Parameter of size 20, as
                    ' declared in the Parameters class.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaDeb_dlgvt, Parameters.ContaDeb_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BcoDeb_dlgvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BcoDeb_dlgvt, Parameters.BcoDeb_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraDeb_dlgvt() As WhereParameter
                Get
                    ' ObraDeb_dlgvt uses the VarChar Parameter of size 5.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraDeb_dlgvt, Parameters.ObraDeb_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaCred_dlgvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCred_dlgvt, Parameters.EmpresaCred_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BcoCred_dlgvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BcoCred_dlgvt, Parameters.BcoCred_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaCred_dlgvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaCred_dlgvt, Parameters.ContaCred_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraCred_dlgvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraCred_dlgvt, Parameters.ObraCred_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDoc_dlgvt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDoc_dlgvt, Parameters.NumDoc_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_dlgvt() As WhereParameter
                Get
                    ' Data_dlgvt is bound through the DateTime Parameter. The operand is Equal,
                    ' like every property in this class.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_dlgvt, Parameters.Data_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_dlgvt() As WhereParameter
                Get
                    ' Valor_dlgvt uses the Parameter built with DataTypeEnum.adDouble, unlike the
                    ' SqlDbType-based ones above.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_dlgvt, Parameters.Valor_dlgvt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Link back to the owning WhereClause. Through it, this class reaches the private
            ''' _entity field of the containing class.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region 'TearOff's

        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity passed in owns the Query that every parameter made by this clause is
            ' added to.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off object holds no state beyond the clause reference, so a single
                ' instance per clause is enough and it is created on first use.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        Public ReadOnly Property Id_dlgvt() As WhereParameter
            Get
                ' The first read registers a parameter through TearOff and caches it. Later reads
                ' return that same object, so setting Where.Id_dlgvt.Value repeatedly changes one
                ' condition rather than adding more.
                If _Id_dlgvt_W Is Nothing Then
                    _Id_dlgvt_W = TearOff.Id_dlgvt
                End If
                Return _Id_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Iddlgv_dlgvt() As WhereParameter
            Get
                ' Cached in the same way as Id_dlgvt. Only the first read adds a condition to the
                ' Query.
                If _Iddlgv_dlgvt_W Is Nothing Then
                    _Iddlgv_dlgvt_W = TearOff.Iddlgv_dlgvt
                End If
                Return _Iddlgv_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgvt() As WhereParameter
            Get
                If _Empresa_dlgvt_W Is Nothing Then
                    _Empresa_dlgvt_W = TearOff.Empresa_dlgvt
                End If
                Return _Empresa_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ContaDeb_dlgvt() As WhereParameter
            Get
                If _ContaDeb_dlgvt_W Is Nothing Then
                    _ContaDeb_dlgvt_W = TearOff.ContaDeb_dlgvt
                End If
                Return _ContaDeb_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property BcoDeb_dlgvt() As WhereParameter
            Get
                If _BcoDeb_dlgvt_W Is Nothing Then
                    _BcoDeb_dlgvt_W = TearOff.BcoDeb_dlgvt
                End If
                Return _BcoDeb_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ObraDeb_dlgvt() As WhereParameter
            Get
                If _ObraDeb_dlgvt_W Is Nothing Then
                    _ObraDeb_dlgvt_W = TearOff.ObraDeb_dlgvt
                End If
                Return _ObraDeb_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property EmpresaCred_dlgvt() As WhereParameter
            Get
                If _EmpresaCred_dlgvt_W Is Nothing Then
                    _EmpresaCred_dlgvt_W = TearOff.EmpresaCred_dlgvt
                End If
                Return _EmpresaCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property BcoCred_dlgvt() As WhereParameter
            Get
                If _BcoCred_dlgvt_W Is Nothing Then
                    _BcoCred_dlgvt_W = TearOff.BcoCred_dlgvt
                End If
                Return _BcoCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ContaCred_dlgvt() As WhereParameter
            Get
                If _ContaCred_dlgvt_W Is Nothing Then
                    _ContaCred_dlgvt_W = TearOff.ContaCred_dlgvt
                End If
                Return _ContaCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ObraCred_dlgvt() As WhereParameter
            Get
                If _ObraCred_dlgvt_W Is Nothing Then
                    _ObraCred_dlgvt_W = TearOff.ObraCred_dlgvt
                End If
                Return _ObraCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property NumDoc_dlgvt() As WhereParameter
            Get
                If _NumDoc_dlgvt_W Is Nothing Then
                    _NumDoc_dlgvt_W = TearOff.NumDoc_dlgvt
                End If
                Return _NumDoc_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Data_dlgvt() As WhereParameter
            Get
                ' The first read registers the DateTime condition. The cache is emptied only by
                ' WhereClauseReset.
                If _Data_dlgvt_W Is Nothing Then
                    _Data_dlgvt_W = TearOff.Data_dlgvt
                End If
                Return _Data_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Valor_dlgvt() As WhereParameter
            Get
                If _Valor_dlgvt_W Is Nothing Then
                    _Valor_dlgvt_W = TearOff.Valor_dlgvt
                End If
                Return _Valor_dlgvt_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, all Nothing until the matching property is first read.
        ''' WhereClauseReset sets them back to Nothing.
        ''' </summary>
        Private _Id_dlgvt_W As WhereParameter = Nothing
        Private _Iddlgv_dlgvt_W As WhereParameter = Nothing
        Private _Empresa_dlgvt_W As WhereParameter = Nothing
        Private _ContaDeb_dlgvt_W As WhereParameter = Nothing
        Private _BcoDeb_dlgvt_W As WhereParameter = Nothing
        Private _ObraDeb_dlgvt_W As WhereParameter = Nothing
        Private _EmpresaCred_dlgvt_W As WhereParameter = Nothing
        Private _BcoCred_dlgvt_W As WhereParameter = Nothing
        Private _ContaCred_dlgvt_W As WhereParameter = Nothing
        Private _ObraCred_dlgvt_W As WhereParameter = Nothing
        Private _NumDoc_dlgvt_W As WhereParameter = Nothing
        Private _Data_dlgvt_W As WhereParameter = Nothing
        Private _Valor_dlgvt_W As WhereParameter = Nothing

        Public Sub WhereClauseReset()

            ' Clearing these slots together with the Query flush keeps the two in step.
            ' Afterwards, any property read finds Nothing and builds and registers a new
            ' parameter, instead of returning an object that was added before the flush.
            _Id_dlgvt_W = Nothing
            _Iddlgv_dlgvt_W = Nothing
            _Empresa_dlgvt_W = Nothing
            _ContaDeb_dlgvt_W = Nothing
            _BcoDeb_dlgvt_W = Nothing
            _ObraDeb_dlgvt_W = Nothing
            _EmpresaCred_dlgvt_W = Nothing
            _BcoCred_dlgvt_W = Nothing
            _ContaCred_dlgvt_W = Nothing
            _ObraCred_dlgvt_W = Nothing
            _NumDoc_dlgvt_W = Nothing
            _Data_dlgvt_W = Nothing
            _Valor_dlgvt_W = Nothing
            ' The flush comes after the cache is cleared, so that by the time this method returns
            ' neither the caches nor the Query hold the earlier conditions.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Built once per entity on first access. All filters added through it accumulate on
            ' this entity's Query until WhereClauseReset is called.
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
    ''' Aggregate builder with the same shape as WhereClause. Each column property returns an
    ''' AggregateParameter that has already been added to the entity's Query.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
#Region "TearOff's"
        ''' <summary>
        ''' Every read here builds a new AggregateParameter and adds it. Two reads of the same
        ''' column give two aggregate entries, while the cached properties of AggregateClause give
        ''' only one.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_dlgvt() As AggregateParameter
                Get
                    ' The local is named where but holds an AggregateParameter. It pairs the
                    ' column name with that column's Parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgvt, Parameters.Id_dlgvt)
                    ' Unlike the Where tear-off, no QuerySource is passed when the aggregate is
                    ' registered. Only the parameter object goes to AddAggregateParameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Iddlgv_dlgvt() As AggregateParameter
                Get
                    ' Same build-and-register step for Iddlgv_dlgvt.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlgv_dlgvt, Parameters.Iddlgv_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlgvt, Parameters.Empresa_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDeb_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaDeb_dlgvt, Parameters.ContaDeb_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BcoDeb_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BcoDeb_dlgvt, Parameters.BcoDeb_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraDeb_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraDeb_dlgvt, Parameters.ObraDeb_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaCred_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCred_dlgvt, Parameters.EmpresaCred_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BcoCred_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BcoCred_dlgvt, Parameters.BcoCred_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaCred_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaCred_dlgvt, Parameters.ContaCred_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraCred_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraCred_dlgvt, Parameters.ObraCred_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDoc_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDoc_dlgvt, Parameters.NumDoc_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_dlgvt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_dlgvt, Parameters.Data_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_dlgvt() As AggregateParameter
                Get
                    ' Valor_dlgvt aggregates use the adDouble-based Parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_dlgvt, Parameters.Valor_dlgvt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference used to reach _entity.Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        Public Sub New(ByVal entity As BusinessEntity)
            ' Stores the entity whose Query receives every aggregate parameter created through
            ' this clause.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created lazily. It holds only the clause reference, so one instance serves every
                ' later read.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property Id_dlgvt() As AggregateParameter
            Get
                ' The first read registers an aggregate for the column through TearOff. Later
                ' reads reuse it until AggregateClauseReset.
                If _Id_dlgvt_W Is Nothing Then
                    _Id_dlgvt_W = TearOff.Id_dlgvt
                End If
                Return _Id_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Iddlgv_dlgvt() As AggregateParameter
            Get
                ' Cached the same way as Id_dlgvt, so only one aggregate is registered for
                ' Iddlgv_dlgvt.
                If _Iddlgv_dlgvt_W Is Nothing Then
                    _Iddlgv_dlgvt_W = TearOff.Iddlgv_dlgvt
                End If
                Return _Iddlgv_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgvt() As AggregateParameter
            Get
                If _Empresa_dlgvt_W Is Nothing Then
                    _Empresa_dlgvt_W = TearOff.Empresa_dlgvt
                End If
                Return _Empresa_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ContaDeb_dlgvt() As AggregateParameter
            Get
                If _ContaDeb_dlgvt_W Is Nothing Then
                    _ContaDeb_dlgvt_W = TearOff.ContaDeb_dlgvt
                End If
                Return _ContaDeb_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property BcoDeb_dlgvt() As AggregateParameter
            Get
                If _BcoDeb_dlgvt_W Is Nothing Then
                    _BcoDeb_dlgvt_W = TearOff.BcoDeb_dlgvt
                End If
                Return _BcoDeb_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ObraDeb_dlgvt() As AggregateParameter
            Get
                If _ObraDeb_dlgvt_W Is Nothing Then
                    _ObraDeb_dlgvt_W = TearOff.ObraDeb_dlgvt
                End If
                Return _ObraDeb_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property EmpresaCred_dlgvt() As AggregateParameter
            Get
                If _EmpresaCred_dlgvt_W Is Nothing Then
                    _EmpresaCred_dlgvt_W = TearOff.EmpresaCred_dlgvt
                End If
                Return _EmpresaCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property BcoCred_dlgvt() As AggregateParameter
            Get
                If _BcoCred_dlgvt_W Is Nothing Then
                    _BcoCred_dlgvt_W = TearOff.BcoCred_dlgvt
                End If
                Return _BcoCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ContaCred_dlgvt() As AggregateParameter
            Get
                If _ContaCred_dlgvt_W Is Nothing Then
                    _ContaCred_dlgvt_W = TearOff.ContaCred_dlgvt
                End If
                Return _ContaCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property ObraCred_dlgvt() As AggregateParameter
            Get
                If _ObraCred_dlgvt_W Is Nothing Then
                    _ObraCred_dlgvt_W = TearOff.ObraCred_dlgvt
                End If
                Return _ObraCred_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property NumDoc_dlgvt() As AggregateParameter
            Get
                If _NumDoc_dlgvt_W Is Nothing Then
                    _NumDoc_dlgvt_W = TearOff.NumDoc_dlgvt
                End If
                Return _NumDoc_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Data_dlgvt() As AggregateParameter
            Get
                If _Data_dlgvt_W Is Nothing Then
                    _Data_dlgvt_W = TearOff.Data_dlgvt
                End If
                Return _Data_dlgvt_W
            End Get
        End Property

        Public ReadOnly Property Valor_dlgvt() As AggregateParameter
            Get
                If _Valor_dlgvt_W Is Nothing Then
                    _Valor_dlgvt_W = TearOff.Valor_dlgvt
                End If
                Return _Valor_dlgvt_W
            End Get
        End Property

        ''' <summary>
        ''' One cached aggregate per column. Each starts as Nothing and is reset by
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Id_dlgvt_W As AggregateParameter = Nothing
        Private _Iddlgv_dlgvt_W As AggregateParameter = Nothing
        Private _Empresa_dlgvt_W As AggregateParameter = Nothing
        Private _ContaDeb_dlgvt_W As AggregateParameter = Nothing
        Private _BcoDeb_dlgvt_W As AggregateParameter = Nothing
        Private _ObraDeb_dlgvt_W As AggregateParameter = Nothing
        Private _EmpresaCred_dlgvt_W As AggregateParameter = Nothing
        Private _BcoCred_dlgvt_W As AggregateParameter = Nothing
        Private _ContaCred_dlgvt_W As AggregateParameter = Nothing
        Private _ObraCred_dlgvt_W As AggregateParameter = Nothing
        Private _NumDoc_dlgvt_W As AggregateParameter = Nothing
        Private _Data_dlgvt_W As AggregateParameter = Nothing
        Private _Valor_dlgvt_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            ' Clearing the caches matters because, after the flush below, any cached object would
            ' no longer be in the Query. With the slots emptied, the next read registers a new
            ' one.
            _Id_dlgvt_W = Nothing
            _Iddlgv_dlgvt_W = Nothing
            _Empresa_dlgvt_W = Nothing
            _ContaDeb_dlgvt_W = Nothing
            _BcoDeb_dlgvt_W = Nothing
            _ObraDeb_dlgvt_W = Nothing
            _EmpresaCred_dlgvt_W = Nothing
            _BcoCred_dlgvt_W = Nothing
            _ContaCred_dlgvt_W = Nothing
            _ObraCred_dlgvt_W = Nothing
            _NumDoc_dlgvt_W = Nothing
            _Data_dlgvt_W = Nothing
            _Valor_dlgvt_W = Nothing
            ' Removes the aggregates from the Query after the caches are cleared, mirroring
            ' WhereClauseReset.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' One aggregate clause per entity, created on first use and shared by all callers of
            ' this property.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    Protected Overrides Function GetInsertCommand() As Command
        ' The command text has positional placeholders (?) that ADO binds in the order the
        ' parameters were appended, so the text and CreateParameters must agree on order.
        Dim cmd As Command = New CommandClass()
        Dim sqlInsert As StringBuilder = New StringBuilder()
        Dim sqlWhernValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appends all thirteen parameters, with Id_dlgvt last. The loop below then skips only
        ' Id_dlgvt, leaving twelve column names and twelve placeholders.
        CreateParameters(cmd)

        For Each parm As Parameter In cmd.Parameters
            ' The identity column is left out of the column list because the database assigns it.
            ' Its value comes back through the SCOPE_IDENTITY select at the end of the text.
            If parm.Name <> Parameters.Id_dlgvt.Name Then
                sqlInsert.Append("[")
                ' Column names come from parameter names with the @ removed, for example
                ' @Empresa_dlgvt giving [Empresa_dlgvt]. A parameter whose name differs from its
                ' column therefore breaks the insert.
                sqlInsert.Append(parm.Name.Replace("@", ""))
                sqlInsert.Append("],")

                ' One ? per listed column, kept in the same order as the column list.
                sqlWhernValues.Append("?,")
            End If
        Next

        ' Id_dlgvt becomes an output parameter so that the value SCOPE_IDENTITY assigns to the
        ' last ? can be read back after execution.
        cmd.Parameters(Parameters.Id_dlgvt.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from both builders. With the twelve
        ' columns the text reads INSERT INTO [DistribuicaoLucroGeradaValorTransfBco]
        ' ([Iddlgv_dlgvt],…,[Valor_dlgvt]) VALUES (?,…,?) followed by SELECT ? = SCOPE_IDENTITY().
        ' The thirteenth ? lines up with Id_dlgvt only because CreateParameters appends it last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlWhernValues.ToString(0, sqlWhernValues.Length - 1), "?"})
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        ' Uses the same thirteen parameters in the same order as the insert. The UPDATE text
        ' itself comes from the base's GetSQLUpdate, built from that parameter collection.
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is needed. The declaration prefix is generated from this
        ' one-parameter collection, in the same way LoadByPrimaryKey does it.
        cmd.Parameters.Append(Parameters.Id_dlgvt)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the declaration text, and its WHERE condition comes from
        ' the base's GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Parameter order here is part of the contract. The insert text relies on Id_dlgvt being the
    ''' final parameter, matching the final ? in its SCOPE_IDENTITY select.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.Iddlgv_dlgvt)
        cmd.Parameters.Append(Parameters.Empresa_dlgvt)
        cmd.Parameters.Append(Parameters.ContaDeb_dlgvt)
        cmd.Parameters.Append(Parameters.BcoDeb_dlgvt)
        cmd.Parameters.Append(Parameters.ObraDeb_dlgvt)
        cmd.Parameters.Append(Parameters.EmpresaCred_dlgvt)
        cmd.Parameters.Append(Parameters.BcoCred_dlgvt)
        cmd.Parameters.Append(Parameters.ContaCred_dlgvt)
        cmd.Parameters.Append(Parameters.ObraCred_dlgvt)
        cmd.Parameters.Append(Parameters.NumDoc_dlgvt)
        cmd.Parameters.Append(Parameters.Data_dlgvt)
        cmd.Parameters.Append(Parameters.Valor_dlgvt)
        ' Appended last on purpose. Moving it would bind the identity output to another column's
        ' placeholder in the insert.
        cmd.Parameters.Append(Parameters.Id_dlgvt)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Id_dlgvt is the only key column. The delete command and the FindByPrimaryKey checks in
        ' AddNew and Delete rest on it.
        Return New String() {ColumnNames.Id_dlgvt}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' The same column is the identity, which is why the insert leaves it out of the column
        ' list and reads it back as an output.
        Return ColumnNames.Id_dlgvt
    End Function

    ''' <summary>
    ''' Positions the cursor by stepping forward from the first row. Index 0 or below stays on
    ''' the first row, and an index of RowCount or more moves to the last row.
    ''' Index 3 rewinds and calls MoveNext three times, landing on the fourth row. Every call
    ''' starts again from the first row, so the cost grows with the index.
    ''' </summary>
    Public Sub [Item](ByVal Index As Integer)

        ' With no rows, any Index of 0 or more takes this branch and the loop does not run, so
        ' only the Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times. For RowCount 5, i goes from 0 to 3, giving four
            ' MoveNext calls that step from row one to row five. For RowCount 1 it does not run.
            For i As Integer = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
            Exit Sub
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Runs Index times. Because Index is below RowCount here, the cursor never steps
                ' past the last row.
                For i As Integer = 0 To (Index - 1)
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub


#Region "Parameters"
    ''' <summary>
    ''' Parameter factories for the thirteen columns. Nothing is cached in this class: each read
    ''' calls CriaADODBAParameter again with the name, the type and a size.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property Id_dlgvt As Parameter
            Get
                ' Integer parameters are created with size 0. Their names keep the @ prefix, which
                ' GetInsertCommand and the join key code strip off.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgvt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Iddlgv_dlgvt As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Iddlgv_dlgvt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_dlgvt As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlgvt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaDeb_dlgvt As Parameter
            Get
                ' VarChar with size 20, shared by ContaDeb_dlgvt here and ContaCred_dlgvt below.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaDeb_dlgvt", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property BcoDeb_dlgvt As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BcoDeb_dlgvt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraDeb_dlgvt As Parameter
            Get
                ' VarChar with size 5, shared by ObraDeb_dlgvt and ObraCred_dlgvt.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraDeb_dlgvt", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaCred_dlgvt As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCred_dlgvt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BcoCred_dlgvt As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BcoCred_dlgvt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaCred_dlgvt As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaCred_dlgvt", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property ObraCred_dlgvt As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraCred_dlgvt", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumDoc_dlgvt As Parameter
            Get
                ' NumDoc_dlgvt is an integer parameter, matching the Integer typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumDoc_dlgvt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_dlgvt As Parameter
            Get
                ' DateTime parameter, size 0, matching the DateTime typed property and the date
                ' check in ValidaDadosNotNull.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_dlgvt", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_dlgvt As Parameter
            Get
                ' Unlike the others, this passes an ADO DataTypeEnum value plus a fourth argument,
                ' so it goes through a different CriaADODBAParameter overload. Valor_dlgvt is read
                ' and written as Double.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_dlgvt", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time column names used by the Where, Aggregate and Join builders, GetField and the
    ''' null checks. Each value equals the matching parameter name without the @.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Id_dlgvt As String = "Id_dlgvt"
        Public Const Iddlgv_dlgvt As String = "Iddlgv_dlgvt"
        Public Const Empresa_dlgvt As String = "Empresa_dlgvt"
        Public Const ContaDeb_dlgvt As String = "ContaDeb_dlgvt"
        Public Const BcoDeb_dlgvt As String = "BcoDeb_dlgvt"
        Public Const ObraDeb_dlgvt As String = "ObraDeb_dlgvt"
        Public Const EmpresaCred_dlgvt As String = "EmpresaCred_dlgvt"
        Public Const BcoCred_dlgvt As String = "BcoCred_dlgvt"
        Public Const ContaCred_dlgvt As String = "ContaCred_dlgvt"
        Public Const ObraCred_dlgvt As String = "ObraCred_dlgvt"
        Public Const NumDoc_dlgvt As String = "NumDoc_dlgvt"
        Public Const Data_dlgvt As String = "Data_dlgvt"
        Public Const Valor_dlgvt As String = "Valor_dlgvt"
    End Class

    ''' <summary>
    ''' COM-exposed copy of the same thirteen names as read-only properties, returned by
    ''' ColumnNamesCOM. Renaming a column means changing this class, ColumnNames and Parameters
    ''' together.
    ''' </summary>
    <ComClass()> Public Class DistribuicaoLucroGeradaValorTransfBcoColumnNames
        Public ReadOnly Property Id_dlgvt As String
            Get
                Return "Id_dlgvt"
            End Get
        End Property

        Public ReadOnly Property Iddlgv_dlgvt As String
            Get
                Return "Iddlgv_dlgvt"
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgvt As String
            Get
                Return "Empresa_dlgvt"
            End Get
        End Property

        Public ReadOnly Property ContaDeb_dlgvt As String
            Get
                Return "ContaDeb_dlgvt"
            End Get
        End Property

        Public ReadOnly Property BcoDeb_dlgvt As String
            Get
                Return "BcoDeb_dlgvt"
            End Get
        End Property

        Public ReadOnly Property ObraDeb_dlgvt As String
            Get
                Return "ObraDeb_dlgvt"
            End Get
        End Property

        Public ReadOnly Property EmpresaCred_dlgvt As String
            Get
                Return "EmpresaCred_dlgvt"
            End Get
        End Property

        Public ReadOnly Property BcoCred_dlgvt As String
            Get
                Return "BcoCred_dlgvt"
            End Get
        End Property

        Public ReadOnly Property ContaCred_dlgvt As String
            Get
                Return "ContaCred_dlgvt"
            End Get
        End Property

        Public ReadOnly Property ObraCred_dlgvt As String
            Get
                Return "ObraCred_dlgvt"
            End Get
        End Property

        Public ReadOnly Property NumDoc_dlgvt As String
            Get
                Return "NumDoc_dlgvt"
            End Get
        End Property

        Public ReadOnly Property Data_dlgvt As String
            Get
                Return "Data_dlgvt"
            End Get
        End Property

        Public ReadOnly Property Valor_dlgvt As String
            Get
                Return "Valor_dlgvt"
            End Get
        End Property


    End Class
#End Region

#Region "Properties"
    Public Overridable Property Id_dlgvt As Integer
        Get
            ' Reads the current row through GetField, which receives this column's MyFields slot
            ' and its name. The same pair is passed on set, so both directions address the same
            ' field.
            Return Me.GetInteger(Me.GetField(fields.Id_dlgvt, ColumnNames.Id_dlgvt))
        End Get
        Set(ByVal Value As Integer)
            ' Writes into the current row, so a row must be positioned, for example by AddNew or a
            ' load, before assigning.
            Me.SetInteger(Me.GetField(fields.Id_dlgvt, ColumnNames.Id_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property Iddlgv_dlgvt As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Iddlgv_dlgvt, ColumnNames.Iddlgv_dlgvt))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Iddlgv_dlgvt, ColumnNames.Iddlgv_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property Empresa_dlgvt As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Empresa_dlgvt, ColumnNames.Empresa_dlgvt))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Empresa_dlgvt, ColumnNames.Empresa_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property ContaDeb_dlgvt As String
        Get
            ' String columns go through GetString and SetString. GetInfoData copies ContaDeb_dlgvt
            ' without a null check.
            Return Me.GetString(Me.GetField(fields.ContaDeb_dlgvt, ColumnNames.ContaDeb_dlgvt))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ContaDeb_dlgvt, ColumnNames.ContaDeb_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property BcoDeb_dlgvt As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.BcoDeb_dlgvt, ColumnNames.BcoDeb_dlgvt))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.BcoDeb_dlgvt, ColumnNames.BcoDeb_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property ObraDeb_dlgvt As String
        Get
            ' ObraDeb_dlgvt is one of the four columns that AddNew and GetInfoData treat as
            ' nullable.
            Return Me.GetString(Me.GetField(fields.ObraDeb_dlgvt, ColumnNames.ObraDeb_dlgvt))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ObraDeb_dlgvt, ColumnNames.ObraDeb_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property EmpresaCred_dlgvt As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.EmpresaCred_dlgvt, ColumnNames.EmpresaCred_dlgvt))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.EmpresaCred_dlgvt, ColumnNames.EmpresaCred_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property BcoCred_dlgvt As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.BcoCred_dlgvt, ColumnNames.BcoCred_dlgvt))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.BcoCred_dlgvt, ColumnNames.BcoCred_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property ContaCred_dlgvt As String
        Get
            Return Me.GetString(Me.GetField(fields.ContaCred_dlgvt, ColumnNames.ContaCred_dlgvt))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ContaCred_dlgvt, ColumnNames.ContaCred_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property ObraCred_dlgvt As String
        Get
            Return Me.GetString(Me.GetField(fields.ObraCred_dlgvt, ColumnNames.ObraCred_dlgvt))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ObraCred_dlgvt, ColumnNames.ObraCred_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property NumDoc_dlgvt As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumDoc_dlgvt, ColumnNames.NumDoc_dlgvt))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumDoc_dlgvt, ColumnNames.NumDoc_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property Data_dlgvt As DateTime
        Get
            ' DateTime access. ValidaDadosNotNull rejects one particular value of this field
            ' before any save.
            Return Me.GetDateTime(Me.GetField(fields.Data_dlgvt, ColumnNames.Data_dlgvt))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.Data_dlgvt, ColumnNames.Data_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property Valor_dlgvt As Double
        Get
            ' Double access for the value column, bound through the adDouble parameter.
            Return Me.GetDouble(Me.GetField(fields.Valor_dlgvt, ColumnNames.Valor_dlgvt))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.Valor_dlgvt, ColumnNames.Valor_dlgvt), Value)
        End Set
    End Property


    Public Overridable Property s_Id_dlgvt As String
        Get
            ' A database null reads as String.Empty, and otherwise as the base's string form of
            ' the integer. Setting String.Empty back restores the null, so an empty value
            ' round-trips.
            If Me.IsColumnNull(ColumnNames.Id_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Id_dlgvt, ColumnNames.Id_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also sets the
            ' column to null instead of parsing.
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Id_dlgvt)
            Else
                ' Parses through SetIntegerAsString and assigns through the typed property, so the
                ' write takes the same GetField path as a direct assignment.
                Id_dlgvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Iddlgv_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.Iddlgv_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Iddlgv_dlgvt, ColumnNames.Iddlgv_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Iddlgv_dlgvt)
            Else
                ' Same rule: an empty value means null, and any other text is parsed as an
                ' integer.
                Iddlgv_dlgvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Empresa_dlgvt, ColumnNames.Empresa_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Empresa_dlgvt)
            Else
                Empresa_dlgvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContaDeb_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.ContaDeb_dlgvt) Then
                Return String.Empty
            Else
                ' String columns pass through GetStringAsString, and an empty value still maps to
                ' null rather than to an empty string.
                Return MyBase.GetStringAsString(Me.GetField(fields.ContaDeb_dlgvt, ColumnNames.ContaDeb_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ContaDeb_dlgvt)
            Else
                ' Non-empty text is handed to SetStringAsString and then stored through the typed
                ' property.
                ContaDeb_dlgvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BcoDeb_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.BcoDeb_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.BcoDeb_dlgvt, ColumnNames.BcoDeb_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.BcoDeb_dlgvt)
            Else
                BcoDeb_dlgvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraDeb_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraDeb_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.ObraDeb_dlgvt, ColumnNames.ObraDeb_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ObraDeb_dlgvt)
            Else
                ObraDeb_dlgvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaCred_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaCred_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.EmpresaCred_dlgvt, ColumnNames.EmpresaCred_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.EmpresaCred_dlgvt)
            Else
                EmpresaCred_dlgvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BcoCred_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.BcoCred_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.BcoCred_dlgvt, ColumnNames.BcoCred_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.BcoCred_dlgvt)
            Else
                BcoCred_dlgvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContaCred_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.ContaCred_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.ContaCred_dlgvt, ColumnNames.ContaCred_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ContaCred_dlgvt)
            Else
                ContaCred_dlgvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraCred_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraCred_dlgvt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.ObraCred_dlgvt, ColumnNames.ObraCred_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ObraCred_dlgvt)
            Else
                ObraCred_dlgvt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumDoc_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.NumDoc_dlgvt) Then
                Return String.Empty
            Else
                ' NumDoc_dlgvt uses the integer conversions, like the other Int-typed columns.
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumDoc_dlgvt, ColumnNames.NumDoc_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.NumDoc_dlgvt)
            Else
                NumDoc_dlgvt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Data_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.Data_dlgvt) Then
                Return String.Empty
            Else
                ' Formatting of the date is left to GetDateTimeAsString. Parsing on set goes
                ' through SetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.Data_dlgvt, ColumnNames.Data_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Data_dlgvt)
            Else
                Data_dlgvt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_dlgvt As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_dlgvt) Then
                Return String.Empty
            Else
                ' Valor_dlgvt text comes from GetDoubleAsString. Setting text parses it through
                ' SetDoubleAsString.
                Return MyBase.GetDoubleAsString(Me.GetField(fields.Valor_dlgvt, ColumnNames.Valor_dlgvt))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Valor_dlgvt)
            Else
                Valor_dlgvt = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "JOINS"
    ''' <summary>
    ''' Join list for this entity. It is created only when Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                ' Created and handed to Query.SetJoins once, so later reads return the list the
                ' Query already holds.
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wrapper over one JoinParameter held in the Joins list. The column properties add or find
    ''' join conditions by column name on that parameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
#Region "JoinClauseProperties"
        ''' <summary>
        ''' Unlike the Where and Aggregate tear-offs, these properties check JoinConditions first
        ''' and only create a condition when the column is not yet present. Repeated reads therefore
        ''' return the same condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    ' The key is the bare column name, the same key AddJoinCondition builds when
                    ' FromJoinClause is Nothing. The two routes thus find each other's conditions.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Id_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.Id_dlgvt)
                    Else
                        ' The condition starts with an empty value, the Equal operand, False and
                        ' Nothing, and carries this table's name as its last argument.
                        ' AddJoinCondition below passes Nothing there instead.
                        jc = New JoinCondition(ColumnNames.Id_dlgvt, Parameters.Id_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Iddlgv_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Iddlgv_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.Iddlgv_dlgvt)
                    Else
                        ' Same find-or-create by column name, for Iddlgv_dlgvt.
                        jc = New JoinCondition(ColumnNames.Iddlgv_dlgvt, Parameters.Iddlgv_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.Empresa_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.Empresa_dlgvt, Parameters.Empresa_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property ContaDeb_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContaDeb_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.ContaDeb_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.ContaDeb_dlgvt, Parameters.ContaDeb_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property BcoDeb_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.BcoDeb_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.BcoDeb_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.BcoDeb_dlgvt, Parameters.BcoDeb_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property ObraDeb_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ObraDeb_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.ObraDeb_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.ObraDeb_dlgvt, Parameters.ObraDeb_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property EmpresaCred_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCred_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.EmpresaCred_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.EmpresaCred_dlgvt, Parameters.EmpresaCred_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property BcoCred_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.BcoCred_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.BcoCred_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.BcoCred_dlgvt, Parameters.BcoCred_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property ContaCred_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContaCred_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.ContaCred_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.ContaCred_dlgvt, Parameters.ContaCred_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property ObraCred_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ObraCred_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.ObraCred_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.ObraCred_dlgvt, Parameters.ObraCred_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumDoc_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumDoc_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.NumDoc_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.NumDoc_dlgvt, Parameters.NumDoc_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Data_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Data_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.Data_dlgvt)
                    Else
                        jc = New JoinCondition(ColumnNames.Data_dlgvt, Parameters.Data_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Valor_dlgvt() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_dlgvt) Then
                        jc = _clause.JoinConditions(ColumnNames.Valor_dlgvt)
                    Else
                        ' Same find-or-create step for Valor_dlgvt with its adDouble parameter.
                        jc = New JoinCondition(ColumnNames.Valor_dlgvt, Parameters.Valor_dlgvt, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaValorTransfBco")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary every property in this class reads
            ''' and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        Public Sub New(ByVal JParameter As JoinParameter)
            ' The clause only wraps the given JoinParameter. All conditions and result columns
            ' live on that parameter, not on the clause.
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Created once per clause. Because JoinsProxy builds a new JoinClause on every
                ' indexer read, this cache lasts only as long as the caller keeps that clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>INNER/LEFT JOIN a ser configurado</summary>
        ''' <param name="ColumnName">Nome da coluna que deseja trazer na consulta</param>
        Public Sub AddResultColumn(ColumnName As String)
            ' Passes the column straight to the JoinParameter, which holds the list of result
            ' columns.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Empties the JoinParameter's result-column list. Join conditions are not affected.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>Retira TODAS as condições de junção definidas no INNER/LEFT JOIN a ser configurado</summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary alone would leave the cached conditions below pointing at
            ' entries that are gone. All thirteen are reset so the next read recreates and re-adds
            ' them.
            _joinparameter.JoinConditions.Clear()
            _Id_dlgvt_J = Nothing
            _Iddlgv_dlgvt_J = Nothing
            _Empresa_dlgvt_J = Nothing
            _ContaDeb_dlgvt_J = Nothing
            _BcoDeb_dlgvt_J = Nothing
            _ObraDeb_dlgvt_J = Nothing
            _EmpresaCred_dlgvt_J = Nothing
            _BcoCred_dlgvt_J = Nothing
            _ContaCred_dlgvt_J = Nothing
            _ObraCred_dlgvt_J = Nothing
            _NumDoc_dlgvt_J = Nothing
            _Data_dlgvt_J = Nothing
            _Valor_dlgvt_J = Nothing
        End Sub

        ''' <summary>Adiciona uma condição de junção para a um determinado atributo nesta tabela</summary>
        ''' <param name="FromJoinClause">Se nulo então o atributo em ColumnParameter é da tabela 
        ''' conceitual principal deste Repositório Conceitual, caso contrário 
        ''' representa uma junção com outra tabela, e este último caso as condições
        ''' só podem representar junções criadas a partir desta tabela - é um erro adicionar condições de 
        ''' atributos que não sejam o JoinParameter criado por esta tabela para ela, as demais junções 
        ''' terão que ser efetuadas na outra tabela de junção.</param>
        ''' <param name="ColumnParameter">Coluna que deseja fazer junção para a coluna 
        ''' especificada em OtherColumnName</param>
        ''' <param name="Operand">Operador matemático a ser usado</param>
        Public Function AddJoinCondition(
               FromJoinClause As JoinClause,
               ColumnParameter As Parameter,
               Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim jp As JoinCondition
            Dim originalColumnName As String
            ' Without FromJoinClause the key is the bare column, for example @Empresa_dlgvt giving
            ' Empresa_dlgvt. With a clause whose alias is B the key becomes [B].[Empresa_dlgvt].
            If FromJoinClause Is Nothing Then
                originalColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                originalColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias &
                                "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When the key already exists, the stored condition is returned unchanged and the
            ' Operand argument is ignored. A second call with a different operand does not change
            ' the first condition.
            If (_joinparameter.JoinConditions.ContainsKey(originalColumnName)) Then
                jp = _joinparameter.JoinConditions.Item(originalColumnName)
            Else
                ' New conditions take the computed key as their column text and keep the caller's
                ' Operand.
                jp = New JoinCondition(originalColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jp)
            End If

            Return jp
        End Function


        ''' <summary>
        ''' Shared by TearOff, the result-column methods and ClearJoinConditions.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Public ReadOnly Property Id_dlgvt() As JoinCondition
            Get
                ' Caches the condition that TearOff finds or creates. Because TearOff looks up by
                ' key, a stale cache only matters after JoinConditions has been cleared some other
                ' way than ClearJoinConditions.
                If _Id_dlgvt_J Is Nothing Then
                    _Id_dlgvt_J = TearOff.Id_dlgvt
                End If
                Return _Id_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property Iddlgv_dlgvt() As JoinCondition
            Get
                ' Same caching for Iddlgv_dlgvt. ClearJoinConditions empties it.
                If _Iddlgv_dlgvt_J Is Nothing Then
                    _Iddlgv_dlgvt_J = TearOff.Iddlgv_dlgvt
                End If
                Return _Iddlgv_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgvt() As JoinCondition
            Get
                If _Empresa_dlgvt_J Is Nothing Then
                    _Empresa_dlgvt_J = TearOff.Empresa_dlgvt
                End If
                Return _Empresa_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property ContaDeb_dlgvt() As JoinCondition
            Get
                If _ContaDeb_dlgvt_J Is Nothing Then
                    _ContaDeb_dlgvt_J = TearOff.ContaDeb_dlgvt
                End If
                Return _ContaDeb_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property BcoDeb_dlgvt() As JoinCondition
            Get
                If _BcoDeb_dlgvt_J Is Nothing Then
                    _BcoDeb_dlgvt_J = TearOff.BcoDeb_dlgvt
                End If
                Return _BcoDeb_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property ObraDeb_dlgvt() As JoinCondition
            Get
                If _ObraDeb_dlgvt_J Is Nothing Then
                    _ObraDeb_dlgvt_J = TearOff.ObraDeb_dlgvt
                End If
                Return _ObraDeb_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property EmpresaCred_dlgvt() As JoinCondition
            Get
                If _EmpresaCred_dlgvt_J Is Nothing Then
                    _EmpresaCred_dlgvt_J = TearOff.EmpresaCred_dlgvt
                End If
                Return _EmpresaCred_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property BcoCred_dlgvt() As JoinCondition
            Get
                If _BcoCred_dlgvt_J Is Nothing Then
                    _BcoCred_dlgvt_J = TearOff.BcoCred_dlgvt
                End If
                Return _BcoCred_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property ContaCred_dlgvt() As JoinCondition
            Get
                If _ContaCred_dlgvt_J Is Nothing Then
                    _ContaCred_dlgvt_J = TearOff.ContaCred_dlgvt
                End If
                Return _ContaCred_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property ObraCred_dlgvt() As JoinCondition
            Get
                If _ObraCred_dlgvt_J Is Nothing Then
                    _ObraCred_dlgvt_J = TearOff.ObraCred_dlgvt
                End If
                Return _ObraCred_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property NumDoc_dlgvt() As JoinCondition
            Get
                If _NumDoc_dlgvt_J Is Nothing Then
                    _NumDoc_dlgvt_J = TearOff.NumDoc_dlgvt
                End If
                Return _NumDoc_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property Data_dlgvt() As JoinCondition
            Get
                If _Data_dlgvt_J Is Nothing Then
                    _Data_dlgvt_J = TearOff.Data_dlgvt
                End If
                Return _Data_dlgvt_J
            End Get
        End Property

        Public ReadOnly Property Valor_dlgvt() As JoinCondition
            Get
                If _Valor_dlgvt_J Is Nothing Then
                    _Valor_dlgvt_J = TearOff.Valor_dlgvt
                End If
                Return _Valor_dlgvt_J
            End Get
        End Property

        ''' <summary>
        ''' One cached condition per column, all reset by ClearJoinConditions.
        ''' </summary>
        Private _Id_dlgvt_J As JoinCondition = Nothing
        Private _Iddlgv_dlgvt_J As JoinCondition = Nothing
        Private _Empresa_dlgvt_J As JoinCondition = Nothing
        Private _ContaDeb_dlgvt_J As JoinCondition = Nothing
        Private _BcoDeb_dlgvt_J As JoinCondition = Nothing
        Private _ObraDeb_dlgvt_J As JoinCondition = Nothing
        Private _EmpresaCred_dlgvt_J As JoinCondition = Nothing
        Private _BcoCred_dlgvt_J As JoinCondition = Nothing
        Private _ContaCred_dlgvt_J As JoinCondition = Nothing
        Private _ObraCred_dlgvt_J As JoinCondition = Nothing
        Private _NumDoc_dlgvt_J As JoinCondition = Nothing
        Private _Data_dlgvt_J As JoinCondition = Nothing
        Private _Valor_dlgvt_J As JoinCondition = Nothing

    End Class

    ''' <summary>
    ''' Joins collection typed for this entity. The default indexer wraps the stored JoinParameter
    ''' for an alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A missing alias yields Nothing, so callers must check before using the result. A
                ' present alias yields a new JoinClause on every read.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds the per-column Field slots passed to GetField by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Thirteen Field properties, one per column. Nothing in this class assigns them directly; they
    ''' are only passed to GetField alongside the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Id_dlgvt As Field

        Public Property Iddlgv_dlgvt As Field

        Public Property Empresa_dlgvt As Field

        Public Property ContaDeb_dlgvt As Field

        Public Property BcoDeb_dlgvt As Field

        Public Property ObraDeb_dlgvt As Field

        Public Property EmpresaCred_dlgvt As Field

        Public Property BcoCred_dlgvt As Field

        Public Property ContaCred_dlgvt As Field

        Public Property ObraCred_dlgvt As Field

        Public Property NumDoc_dlgvt As Field

        Public Property Data_dlgvt As Field

        Public Property Valor_dlgvt As Field

    End Class
#End Region 'JOINS

    Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaValorTransfBcoInfo As DistribuicaoLucroGeradaValorTransfBcoInfo)
        ' Runs the only checks currently in place, the required-field ones. The Catch rethrows
        ' with Throw, which keeps the original stack trace.
        Try
            ValidaDadosNotNull(objDistribuicaoLucroGeradaValorTransfBcoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before anything is removed. Its body has no statements, so
    ''' it raises nothing.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Id_dlgvt As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaValorTransfBcoInfo As DistribuicaoLucroGeradaValorTransfBcoInfo)
        ' Field names that fail are gathered here so a single exception reports all of them at
        ' once.
        Dim erros As String = ""
        Try
            ' Is Nothing is used rather than a comparison with "", so an empty ContaDeb_dlgvt
            ' passes this check.
            If objDistribuicaoLucroGeradaValorTransfBcoInfo.ContaDeb_dlgvt Is Nothing Then
                erros += "ContaDeb_dlgvt,"
            End If
            If objDistribuicaoLucroGeradaValorTransfBcoInfo.ContaCred_dlgvt Is Nothing Then
                erros += "ContaCred_dlgvt,"
            End If
            ' Only a Data_dlgvt equal to the date that CDate produces from this literal is
            ' rejected; every other date passes.
            If objDistribuicaoLucroGeradaValorTransfBcoInfo.Data_dlgvt = CDate("#12:00:00 AM#") Then
                erros += "Data_dlgvt,"
            End If
            If (erros <> "") Then
                ' With both accounts Nothing and the date at that value, erros is
                ' "ContaDeb_dlgvt,ContaCred_dlgvt,Data_dlgvt," including the trailing comma. It is
                ' passed with an empty first argument.
                Throw New ExceptionValoresInvalidos("", erros)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so nothing is added or changed if a required field is missing. It then
    ''' either positions on a row already loaded with the same Id_dlgvt or adds a new row, and
    ''' copies the info values into that current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaValorTransfBcoInfo As DistribuicaoLucroGeradaValorTransfBcoInfo)
        Try
            ValidaDados(objDistribuicaoLucroGeradaValorTransfBcoInfo)
            ' FindByPrimaryKey is only tried when rows are loaded. With none, a new row is added
            ' straight away.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValorTransfBcoInfo)
                ' EOF after the search means no loaded row has that key, so a new row is added.
                ' Otherwise the found row stays current and is overwritten by the assignments
                ' below.
                If Me.DefaultView.EOF() Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Iddlgv_dlgvt, ObraDeb_dlgvt, EmpresaCred_dlgvt and ObraCred_dlgvt copy the info's
            ' null as a null. The other columns are assigned directly, and Id_dlgvt is never
            ' copied here.
            If objDistribuicaoLucroGeradaValorTransfBcoInfo.IsColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.Iddlgv_dlgvt) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.Iddlgv_dlgvt)
            Else
                Me.Iddlgv_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.Iddlgv_dlgvt
            End If
            ' From here on the columns are copied without null checks: Empresa_dlgvt, both account
            ' and bank columns, NumDoc_dlgvt, Data_dlgvt and Valor_dlgvt.
            Me.Empresa_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.Empresa_dlgvt
            Me.ContaDeb_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.ContaDeb_dlgvt
            Me.BcoDeb_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.BcoDeb_dlgvt
            If objDistribuicaoLucroGeradaValorTransfBcoInfo.IsColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.ObraDeb_dlgvt) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.ObraDeb_dlgvt)
            Else
                Me.ObraDeb_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.ObraDeb_dlgvt
            End If
            If objDistribuicaoLucroGeradaValorTransfBcoInfo.IsColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.EmpresaCred_dlgvt) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.EmpresaCred_dlgvt)
            Else
                Me.EmpresaCred_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.EmpresaCred_dlgvt
            End If
            Me.BcoCred_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.BcoCred_dlgvt
            Me.ContaCred_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.ContaCred_dlgvt
            If objDistribuicaoLucroGeradaValorTransfBcoInfo.IsColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.ObraCred_dlgvt) Then
                Me.SetColumnNull(objDistribuicaoLucroGeradaValorTransfBcoInfo.ColumnNames.ObraCred_dlgvt)
            Else
                Me.ObraCred_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.ObraCred_dlgvt
            End If
            Me.NumDoc_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.NumDoc_dlgvt
            Me.Data_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.Data_dlgvt
            ' Values are only placed in the recordset row. This method itself issues no database
            ' command.
            Me.Valor_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.Valor_dlgvt

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function Insert(ByVal objDistribuicaoLucroGeradaValorTransfBcoInfo As DistribuicaoLucroGeradaValorTransfBcoInfo) As Integer
        Try
            ' The base Insert is reached only after validation succeeds. A validation exception
            ' propagates unchanged.
            ValidaDados(objDistribuicaoLucroGeradaValorTransfBcoInfo)
            MyBase.Insert(objDistribuicaoLucroGeradaValorTransfBcoInfo)
            ' The returned key is read from the info object after the base Insert, so it is
            ' whatever Id_dlgvt that call leaves in the object.
            Return objDistribuicaoLucroGeradaValorTransfBcoInfo.Id_dlgvt
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objDistribuicaoLucroGeradaValorTransfBcoInfo As DistribuicaoLucroGeradaValorTransfBcoInfo)
        Try
            ' Updates go through the same required-field checks as inserts before reaching the
            ' base Alter.
            ValidaDados(objDistribuicaoLucroGeradaValorTransfBcoInfo)
            MyBase.Alter(objDistribuicaoLucroGeradaValorTransfBcoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Id_dlgvt As Integer)
        Try
            ValidaDELETE(Id_dlgvt)
            ' Only Id_dlgvt is set, because deletion is by primary key. The other fields stay at
            ' their defaults, and no required-field check is run on delete.
            Dim objInfo As New DistribuicaoLucroGeradaValorTransfBcoInfo()
            objInfo.Id_dlgvt = Id_dlgvt
            ' Delegates to the overload below, which also removes the row from the loaded
            ' recordset.
            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objDistribuicaoLucroGeradaValorTransfBcoInfo As DistribuicaoLucroGeradaValorTransfBcoInfo)
        Dim DistribuicaoLucroGeradaValorTransfBcoManager As New DistribuicaoLucroGeradaValorTransfBco()
        Try
            ValidaDELETE(objDistribuicaoLucroGeradaValorTransfBcoInfo.Id_dlgvt)
            ' Deletes through the base first. The code below only keeps the in-memory rows
            ' consistent with that.
            MyBase.Delete(objDistribuicaoLucroGeradaValorTransfBcoInfo)

            ' Without loaded rows there is nothing to remove locally, so the position bookkeeping
            ' is skipped.
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter before FindByPrimaryKey moves the view, so
                ' that RestaurarPosicaoFiltro can put the caller back where it was.
                Me.ArmazenarPosicaoEFiltro()
                Dim objDistribuicaoLucroGeradaValorTransfBcoInfoCheck As New DistribuicaoLucroGeradaValorTransfBcoInfo()
                ' A separate info with only the key is enough, since the primary key is Id_dlgvt
                ' alone.
                objDistribuicaoLucroGeradaValorTransfBcoInfoCheck.Id_dlgvt = objDistribuicaoLucroGeradaValorTransfBcoInfo.Id_dlgvt
                Me.FindByPrimaryKey(objDistribuicaoLucroGeradaValorTransfBcoInfoCheck)

                If Not Me.DefaultView.EOF Then
                    ' Removes the matching row from the view and accepts that change for the
                    ' current row only, so the deleted record stops appearing in the loaded data.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a matching row was found, restoring the state saved above.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As DistribuicaoLucroGeradaValorTransfBcoInfo

        ' Returned as built when there is no current row, so callers get default values rather
        ' than an exception.
        Dim objInfo As New DistribuicaoLucroGeradaValorTransfBcoInfo()

        ' EOF or BOF true means the recordset has no current row. A blank info object is
        ' returned then instead of reading from a missing row.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objInfo
        Else
            objInfo.Id_dlgvt = CType(Me.Id_dlgvt, Integer)
            ' The same four nullable columns that AddNew checks are copied only when not null. A
            ' null leaves the info's own default in place.
            If Not Me.IsColumnNull(ColumnNames.Iddlgv_dlgvt) Then
                objInfo.Iddlgv_dlgvt = CType(Me.Iddlgv_dlgvt, Integer)
            End If
            ' These columns are read without null checks, matching the direct assignments in
            ' AddNew.
            objInfo.Empresa_dlgvt = CType(Me.Empresa_dlgvt, Integer)
            objInfo.ContaDeb_dlgvt = CType(Me.ContaDeb_dlgvt, String)
            objInfo.BcoDeb_dlgvt = CType(Me.BcoDeb_dlgvt, Integer)
            If Not Me.IsColumnNull(ColumnNames.ObraDeb_dlgvt) Then
                objInfo.ObraDeb_dlgvt = CType(Me.ObraDeb_dlgvt, String)
            End If
            If Not Me.IsColumnNull(ColumnNames.EmpresaCred_dlgvt) Then
                objInfo.EmpresaCred_dlgvt = CType(Me.EmpresaCred_dlgvt, Integer)
            End If
            objInfo.BcoCred_dlgvt = CType(Me.BcoCred_dlgvt, Integer)
            objInfo.ContaCred_dlgvt = CType(Me.ContaCred_dlgvt, String)
            If Not Me.IsColumnNull(ColumnNames.ObraCred_dlgvt) Then
                objInfo.ObraCred_dlgvt = CType(Me.ObraCred_dlgvt, String)
            End If
            objInfo.NumDoc_dlgvt = CType(Me.NumDoc_dlgvt, Integer)
            objInfo.Data_dlgvt = CType(Me.Data_dlgvt, DateTime)
            objInfo.Valor_dlgvt = CType(Me.Valor_dlgvt, Double)

        End If

        ' Assigning to the function name sets the return value, here the filled info object.
        GetInfoData = objInfo
    End Function

End Class
