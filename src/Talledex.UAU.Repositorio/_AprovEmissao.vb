' Maps the AprovEmissao table to an entity built on SqlClientEntity. Typed and string-typed
' properties read and write the current row through ADODB field slots, while Parameters and
' ColumnNames supply the parameter shapes and column names that the rest of the class relies on.
' Insert, update and delete commands are built from one ordered parameter list, and Num_apv serves
' as both the identity and the primary key. Filters and aggregates go through the Where and
' Aggregate clause objects, which register parameters with the base Query on first access and keep
' them until reset. Joins use a JoinsProxy handed to the query once, whose JoinClause wrappers
' find or create join conditions keyed by column name.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _AprovEmissao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Every SQL string this class builds uses QuerySource as the table name, so this must match
    ''' the table.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "AprovEmissao"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Hidden from COM. Of the classes here, only AprovEmissaoColumnNames is exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so that the tear-off, reached through this clause, can get its
        ''' Query and QuerySource when it registers a condition.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The condition is cached after the first read. Later reads return the same
        ''' WhereParameter, so setting its value twice does not add the column to the query twice.
        ''' The other column properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_apv() As WhereParameter
            Get
                ' On the first read the condition comes from TearOff, which builds and registers
                ' it. Later reads skip that call and return the stored parameter, so the query
                ' gets exactly one condition for this column from this path.
                If _Empresa_apv_W Is Nothing Then
                    _Empresa_apv_W = TearOff.Empresa_apv
                End If
                Return _Empresa_apv_W
            End Get
        End Property

        Public ReadOnly Property NumProc_apv() As WhereParameter
            Get
                If _NumProc_apv_W Is Nothing Then
                    _NumProc_apv_W = TearOff.NumProc_apv
                End If
                Return _NumProc_apv_W
            End Get
        End Property

        Public ReadOnly Property NumParc_apv() As WhereParameter
            Get
                If _NumParc_apv_W Is Nothing Then
                    _NumParc_apv_W = TearOff.NumParc_apv
                End If
                Return _NumParc_apv_W
            End Get
        End Property

        Public ReadOnly Property Obra_apv() As WhereParameter
            Get
                If _Obra_apv_W Is Nothing Then
                    _Obra_apv_W = TearOff.Obra_apv
                End If
                Return _Obra_apv_W
            End Get
        End Property

        Public ReadOnly Property Quem_apv() As WhereParameter
            Get
                If _Quem_apv_W Is Nothing Then
                    _Quem_apv_W = TearOff.Quem_apv
                End If
                Return _Quem_apv_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_apv() As WhereParameter
            Get
                If _DataAprov_apv_W Is Nothing Then
                    _DataAprov_apv_W = TearOff.DataAprov_apv
                End If
                Return _DataAprov_apv_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_apv() As WhereParameter
            Get
                If _CodCargo_apv_W Is Nothing Then
                    _CodCargo_apv_W = TearOff.CodCargo_apv
                End If
                Return _CodCargo_apv_W
            End Get
        End Property

        Public ReadOnly Property CodDep_apv() As WhereParameter
            Get
                If _CodDep_apv_W Is Nothing Then
                    _CodDep_apv_W = TearOff.CodDep_apv
                End If
                Return _CodDep_apv_W
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apv() As WhereParameter
            Get
                If _NumJusAprov_apv_W Is Nothing Then
                    _NumJusAprov_apv_W = TearOff.NumJusAprov_apv
                End If
                Return _NumJusAprov_apv_W
            End Get
        End Property

        Public ReadOnly Property Num_apv() As WhereParameter
            Get
                If _Num_apv_W Is Nothing Then
                    _Num_apv_W = TearOff.Num_apv
                End If
                Return _Num_apv_W
            End Get
        End Property


        ''' <summary>
        ''' Each field holds the single WhereParameter that this clause registered for its column.
        ''' Nothing means no condition has come from this clause for that column since creation or
        ''' the last reset.
        ''' </summary>
        Private _Empresa_apv_W As WhereParameter = Nothing
        Private _NumProc_apv_W As WhereParameter = Nothing
        Private _NumParc_apv_W As WhereParameter = Nothing
        Private _Obra_apv_W As WhereParameter = Nothing
        Private _Quem_apv_W As WhereParameter = Nothing
        Private _DataAprov_apv_W As WhereParameter = Nothing
        Private _CodCargo_apv_W As WhereParameter = Nothing
        Private _CodDep_apv_W As WhereParameter = Nothing
        Private _NumJusAprov_apv_W As WhereParameter = Nothing
        Private _Num_apv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields leaves the old conditions in the
        ''' query. Flushing only the query leaves cached parameters that are returned again without
        ''' being re-added, so later values set on them would not be part of the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Setting the caches to Nothing means the next property read goes back through the
            ' tear-off and registers a fresh parameter after the flush below, not a stale one.
            _Empresa_apv_W = Nothing
            _NumProc_apv_W = Nothing
            _NumParc_apv_W = Nothing
            _Obra_apv_W = Nothing
            _Quem_apv_W = Nothing
            _DataAprov_apv_W = Nothing
            _CodCargo_apv_W = Nothing
            _CodDep_apv_W = Nothing
            _NumJusAprov_apv_W = Nothing
            _Num_apv_W = Nothing
            ' The flush goes to the entity's Query, the same object that every tear-off registers
            ' its conditions with.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' The entity whose Query receives every condition. The nested tear-off reaches it through
        ''' its _clause reference rather than holding it directly.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Created once per WhereClause. Its properties do not cache anything.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created lazily and kept for the life of this clause. It holds only a back
                ' reference to this clause, so creating it has no effect on the query.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the WhereClause properties, each read of a TearOffWhereParameter property builds
        ''' a new WhereParameter and calls AddWhereParemeter again. Reading the same property twice
        ''' here therefore registers two conditions for that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The clause reference is the tear-off's only state and is set once here. Everything
            ''' the properties need, entity and query alike, is reached through it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
        ''' <summary>
        ''' Equal is only the initial operand. The caller can still change it on the returned
        ''' WhereParameter, which is the object registered with the query.
        ''' </summary>
        Public ReadOnly Property Empresa_apv() As WhereParameter
            Get
                ' The column name and the ADODB parameter come from ColumnNames and Parameters, so
                ' the condition carries the column's SQL type. Empresa_apv, for example, binds as
                ' SmallInt with size 0.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_apv, Parameters.Empresa_apv, WhereParameter.Operand.Equal)
                ' The condition is registered under QuerySource, so it refers to the AprovEmissao
                ' table, not to a joined table.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumProc_apv() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_apv, Parameters.NumProc_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumParc_apv() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_apv, Parameters.NumParc_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_apv() As WhereParameter
            Get
                ' Obra_apv conditions bind as VarChar with length 5, taken from
                ' Parameters.Obra_apv, and start with the Equal operand like every other column
                ' here.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_apv, Parameters.Obra_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Quem_apv() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_apv, Parameters.Quem_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAprov_apv() As WhereParameter
            Get
                ' DataAprov_apv conditions bind as DateTime. The operand starts at Equal, so a
                ' date range comes only from the caller changing the operand on the returned
                ' parameter.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_apv, Parameters.DataAprov_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodCargo_apv() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_apv, Parameters.CodCargo_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodDep_apv() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_apv, Parameters.CodDep_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apv() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_apv, Parameters.NumJusAprov_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_apv() As WhereParameter
            Get
                ' Num_apv can be filtered like any other column here, even though the insert
                ' command leaves it out of its column list.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_apv, Parameters.Num_apv, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' Back reference set once in the constructor. It is the only route from the tear-off
            ''' to the entity's Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        Private _tearOff As TearOffWhereParameter = Nothing
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first read. Every later read returns it, so its
    ''' cached conditions persist across calls until WhereClauseReset runs.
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
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity whose Query receives the aggregate parameters that the tear-off
        ''' creates.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property Empresa_apv() As AggregateParameter
            Get
                ' Same caching as the WhereClause properties. The first read goes through the
                ' tear-off, which adds the parameter to the query's aggregate list, and later
                ' reads return the stored object.
                If _Empresa_apv_W Is Nothing Then
                    _Empresa_apv_W = TearOff.Empresa_apv
                End If
                Return _Empresa_apv_W
            End Get
        End Property

        Public ReadOnly Property NumProc_apv() As AggregateParameter
            Get
                If _NumProc_apv_W Is Nothing Then
                    _NumProc_apv_W = TearOff.NumProc_apv
                End If
                Return _NumProc_apv_W
            End Get
        End Property

        Public ReadOnly Property NumParc_apv() As AggregateParameter
            Get
                If _NumParc_apv_W Is Nothing Then
                    _NumParc_apv_W = TearOff.NumParc_apv
                End If
                Return _NumParc_apv_W
            End Get
        End Property

        Public ReadOnly Property Obra_apv() As AggregateParameter
            Get
                If _Obra_apv_W Is Nothing Then
                    _Obra_apv_W = TearOff.Obra_apv
                End If
                Return _Obra_apv_W
            End Get
        End Property

        Public ReadOnly Property Quem_apv() As AggregateParameter
            Get
                If _Quem_apv_W Is Nothing Then
                    _Quem_apv_W = TearOff.Quem_apv
                End If
                Return _Quem_apv_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_apv() As AggregateParameter
            Get
                If _DataAprov_apv_W Is Nothing Then
                    _DataAprov_apv_W = TearOff.DataAprov_apv
                End If
                Return _DataAprov_apv_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_apv() As AggregateParameter
            Get
                If _CodCargo_apv_W Is Nothing Then
                    _CodCargo_apv_W = TearOff.CodCargo_apv
                End If
                Return _CodCargo_apv_W
            End Get
        End Property

        Public ReadOnly Property CodDep_apv() As AggregateParameter
            Get
                If _CodDep_apv_W Is Nothing Then
                    _CodDep_apv_W = TearOff.CodDep_apv
                End If
                Return _CodDep_apv_W
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apv() As AggregateParameter
            Get
                If _NumJusAprov_apv_W Is Nothing Then
                    _NumJusAprov_apv_W = TearOff.NumJusAprov_apv
                End If
                Return _NumJusAprov_apv_W
            End Get
        End Property

        Public ReadOnly Property Num_apv() As AggregateParameter
            Get
                If _Num_apv_W Is Nothing Then
                    _Num_apv_W = TearOff.Num_apv
                End If
                Return _Num_apv_W
            End Get
        End Property


        ''' <summary>
        ''' One cached AggregateParameter per column. Nothing means this clause has not added an
        ''' aggregate for that column since creation or the last reset.
        ''' </summary>
        Private _Empresa_apv_W As AggregateParameter = Nothing
        Private _NumProc_apv_W As AggregateParameter = Nothing
        Private _NumParc_apv_W As AggregateParameter = Nothing
        Private _Obra_apv_W As AggregateParameter = Nothing
        Private _Quem_apv_W As AggregateParameter = Nothing
        Private _DataAprov_apv_W As AggregateParameter = Nothing
        Private _CodCargo_apv_W As AggregateParameter = Nothing
        Private _CodDep_apv_W As AggregateParameter = Nothing
        Private _NumJusAprov_apv_W As AggregateParameter = Nothing
        Private _Num_apv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' The caches are dropped first so that, after the flush below, the next property read adds
        ' a fresh parameter to the emptied aggregate list.
        _Empresa_apv_W = Nothing
        _NumProc_apv_W = Nothing
        _NumParc_apv_W = Nothing
        _Obra_apv_W = Nothing
        _Quem_apv_W = Nothing
        _DataAprov_apv_W = Nothing
        _CodCargo_apv_W = Nothing
        _CodDep_apv_W = Nothing
        _NumJusAprov_apv_W = Nothing
        _Num_apv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        ''' <summary>
        ''' The entity whose Query owns the aggregate list. It is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created on first read and reused afterwards. It holds only a back reference to
                ' this clause.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter = Nothing


#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read of a TearOffAggregateParameter property creates a new AggregateParameter and
        ''' adds it again, so repeated reads add repeated aggregates. The cached AggregateClause
        ''' properties avoid this.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property Empresa_apv() As AggregateParameter
            Get
                ' An aggregate is built from the column name and the ADODB parameter only. Unlike
                ' a where condition, no operand is given at construction.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_apv, Parameters.Empresa_apv)
                ' Unlike where conditions, aggregates are added without a table source.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumProc_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_apv, Parameters.NumProc_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumParc_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_apv, Parameters.NumParc_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_apv, Parameters.Obra_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Quem_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_apv, Parameters.Quem_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAprov_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_apv, Parameters.DataAprov_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodCargo_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_apv, Parameters.CodCargo_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodDep_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_apv, Parameters.CodDep_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_apv, Parameters.NumJusAprov_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_apv() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_apv, Parameters.Num_apv)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' Back reference set once in the constructor and used to reach the entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created lazily. Its cached aggregates persist until
    ''' AggregateClauseReset is called.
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

    ''' <summary>
    ''' Builds an INSERT over every parameter except Num_apv, the identity column. With the nine
    ''' remaining columns the text reads INSERT INTO [AprovEmissao]
    ''' ([Empresa_apv],...,[NumJusAprov_apv]) VALUES (?,?,?,?,?,?,?,?,?) SELECT ? =
    ''' SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A fresh ADODB command is built on each call, so parameters and text from an earlier
        ' insert never carry over.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strColumns As Text.StringBuilder = new Text.StringBuilder()
        Dim strParameters As Text.StringBuilder = new Text.StringBuilder()
		
        ' The SQL is assembled as text below, so the command type is plain text rather than a
        ' stored procedure.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The placeholders are positional "?" markers, so they bind in the order CreateParameters
        ' appends. Num_apv is appended last, so it lines up with the final "?" in the SELECT that
        ' returns SCOPE_IDENTITY().
        CreateParameters(cmd)
		
        ' The parameters are walked in append order, so the column list and the "?" list grow in
        ' step and each column lines up with its placeholder.
        For Each parameter As UAUADODB.Parameter in cmd.Parameters
            ' Skipping the identity leaves nine columns and nine "?" markers. Num_apv is compared
            ' by its parameter name, @Num_apv.
            If parameter.Name <> _AprovEmissao.Parameters.Num_apv.Name then
                strColumns.Append("[")
                ' The column name is the parameter name without "@". Parameter names must
                ' therefore stay equal to the column names with an "@" prefix.
                strColumns.Append(parameter.Name.Replace("@", ""))
                ' Each column is followed by a comma, for example [Empresa_apv],[NumProc_apv],.
                ' The last comma is trimmed when the final text is assembled.
                strColumns.Append("],")
                strParameters.Append("?,")
		
            End If
        Next

        Dim pIdentity As UAUADODB.Parameter = new UAUADODB.ParameterClass()
        ' Marked as output so the generated identity value comes back through this parameter
        ' instead of being sent.
        cmd.Parameters(_AprovEmissao.Parameters.Num_apv.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput 
        ' ToString(0, Length - 1) drops the trailing comma left by the loop. Both builders are
        ' never empty here, because CreateParameters always adds nine non-identity parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(){Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strParameters.ToString(0, strParameters.Length - 1), "?"})

        ' The command goes back with Num_apv marked as output, so the identity produced by
        ' SCOPE_IDENTITY() is read from that parameter after execution.
        Return cmd
	
    End Function

    ''' <summary>
    ''' Unlike insert, update sends Num_apv as an ordinary parameter, because its direction is left
    ''' unchanged here.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The same ten parameters in the same order as for insert, so GetSQLUpdate sees every
        ' column, the key included.
        CreateParameters(cmd)
        ' The SET and WHERE text comes from GetSQLUpdate over the same parameter list, so the
        ' order in CreateParameters also governs updates.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
        Dim sqlColumns As Text.StringBuilder = new Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
        ' Only one parameter is appended, so the command binds the key value and nothing else.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Deletion is keyed only by Num_apv. No other column takes part.
        cmd.Parameters.Append(_AprovEmissao.Parameters.Num_apv)
        ' The text returned for the command's parameters is placed before the DELETE statement,
        ' and the key condition from GetWherePrimaryKey follows it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The statement reads DELETE FROM [AprovEmissao] WHERE followed by the key condition,
        ' placed after the parameter declaration text built above.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & _
                Me.GetWherePrimaryKey()

        Return cmd
	
    End Function

    ''' <summary>
    ''' The append order is significant. Insert binds positionally and needs Num_apv last. Keep new
    ''' columns before Num_apv.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Each Parameters property is read through CriaADODBAParameter on every access rather than
        ' from a stored field, and the result is appended to this command.
        With cmd
			
            ' Positions 0 to 8 hold the nine non-identity columns, in the order their "?" markers
            ' appear in the insert text.
            .Parameters.Append(_AprovEmissao.Parameters.Empresa_apv)

            .Parameters.Append(_AprovEmissao.Parameters.NumProc_apv)

            .Parameters.Append(_AprovEmissao.Parameters.NumParc_apv)

            .Parameters.Append(_AprovEmissao.Parameters.Obra_apv)

            .Parameters.Append(_AprovEmissao.Parameters.Quem_apv)

            .Parameters.Append(_AprovEmissao.Parameters.DataAprov_apv)

            .Parameters.Append(_AprovEmissao.Parameters.CodCargo_apv)

            .Parameters.Append(_AprovEmissao.Parameters.CodDep_apv)

            .Parameters.Append(_AprovEmissao.Parameters.NumJusAprov_apv)

            ' Position 9, last. The insert loop skips it by name, and the single "?" after SELECT
            ' in the insert text binds to it.
            .Parameters.Append(_AprovEmissao.Parameters.Num_apv)

        End With
    End Sub

    ''' <summary>
    ''' The identity column is also the sole primary key. Loading, deleting and finding rows by key
    ''' all use Num_apv.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A one-element array holding the identity column name, taken from the ColumnNames
        ' constant.
        Return New String(){_AprovEmissao.ColumnNames.Num_apv}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Returns the same column name that GetInsertCommand leaves out of its column list and
        ' binds as the output parameter.
        Return _AprovEmissao.ColumnNames.Num_apv
    End Function

    ''' <summary>
    ''' Moves the cursor to the row at a zero-based position by rewinding and stepping forward. For
    ''' example, Index 3 gives Rewind followed by three MoveNext calls, landing on the fourth row.
    ''' Zero or a negative value lands on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
	' An index at or beyond RowCount steps RowCount - 1 times, which moves to the last row
	' instead of raising an error.
	If Index >= RowCount then
			' After Rewind the cursor is on the first row, so RowCount - 1 forward steps reach the
			' last row. For RowCount 5 the loop runs for i = 0 to 3, which is four MoveNext calls.
			Rewind()
			' With no rows loaded, any Index of zero or more takes this branch, and a loop from 0
			' to -2 runs no times, leaving only the Rewind.
			For i As Integer = 0 To RowCount-2
				MoveNext()
			Next
	ElseIf Index <= 0 then
			' Zero and negative indexes both stop on the first row after Rewind, with no forward
			' moves.
			Rewind()
	Else
			Rewind()
			' Steps forward from the first row. For Index 2 the loop runs for i = 0 to 1, landing
			' on the third row.
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next
	End If
    End sub

    ''' <summary>
    ''' Loads every row of the table with no parameters and no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Left as Nothing because the statement has no placeholders to bind.
        Dim paramList As ListDictionary = Nothing

        ' Here QuerySource is used without brackets, unlike the bracketed table names in the
        ' insert, delete and key-load statements.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the one row whose identity Num_apv matches. The return value comes from
    ''' LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_apv As Int32) As Boolean

        ' The map pairs the @Num_apv parameter with the requested value. It feeds both the
        ' declaration text and LoadFromSql.
        Dim paramList As ListDictionary = new ListDictionary()
        ' Starts empty, so the SELECT line below ends with "WHERE " and the real key condition is
        ' appended after it.
        Dim pkWhere As String = ""
        paramList.Add(_AprovEmissao.Parameters.Num_apv, Num_apv)		

        ' The text built from the parameter list is placed before the SELECT so that the key
        ' condition can refer to @Num_apv.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        query += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & pkWhere
	
        ' The WHERE condition comes entirely from GetWherePrimaryKey, appended after the SELECT
        ' text.
        pkWhere = GetWherePrimaryKey()
        query += pkWhere
	
        ' LoadFromSql receives both the assembled text and the same parameter map used to build
        ' the declaration.
        Return Me.LoadFromSql(query, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
	
    Public Overrides Sub AddNew()
        ' Delegates straight to the base AddNew. No column defaults are set here for this table.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Created on first call and reused afterwards, so COM callers always get the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As AprovEmissaoColumnNames
        ' cg stays Nothing until the first call. One instance then serves every later call on this
        ' entity.
        If cg Is Nothing Then
            cg = New AprovEmissaoColumnNames()
        End If
        Return cg
    End Function


#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_apv As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 type of the Empresa_apv property. NumParc_apv follows
                ' the same rule.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_apv", SqlDbType.SmallInt, 0)
            End Get
        End Property


        ''' <summary>
        ''' Int with size 0, matching the Int32 NumProc_apv property. NumJusAprov_apv uses the same
        ''' shape.
        ''' </summary>
        Public Shared ReadOnly Property NumProc_apv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_apv", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property NumParc_apv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_apv", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Obra_apv As UAUADODB.Parameter
            Get
                ' VarChar(5). Obra_apv, CodCargo_apv and CodDep_apv have length 5, and Quem_apv
                ' has length 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_apv", SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property Quem_apv As UAUADODB.Parameter
            Get
                ' VarChar of length 8 for Quem_apv, the longest text column in this table.
                Return UAUADODBUtil.CriaADODBAParameter("@Quem_apv", SqlDbType.VarChar, 8)
            End Get
        End Property


        Public Shared ReadOnly Property DataAprov_apv As UAUADODB.Parameter
            Get
                ' DateTime with size 0, matching the DateTime DataAprov_apv property.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_apv", SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property CodCargo_apv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_apv", SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property CodDep_apv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_apv", SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property NumJusAprov_apv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_apv", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Num_apv As UAUADODB.Parameter
            Get
                ' The insert loop compares this name against each parameter to leave the identity
                ' out. Its Int type matches the Int32 Num_apv property.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_apv", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region	

#Region "ColumnNames"
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
        ''' <summary>
        ''' Each constant equals the table column name and, with an "@" prefix, the parameter name.
        ''' GetInsertCommand derives column names from parameter names, so the two must stay in
        ''' step.
        ''' </summary>
        Public Const Empresa_apv As String = "Empresa_apv"
        Public Const NumProc_apv As String = "NumProc_apv"
        Public Const NumParc_apv As String = "NumParc_apv"
        Public Const Obra_apv As String = "Obra_apv"
        Public Const Quem_apv As String = "Quem_apv"
        Public Const DataAprov_apv As String = "DataAprov_apv"
        Public Const CodCargo_apv As String = "CodCargo_apv"
        Public Const CodDep_apv As String = "CodDep_apv"
        Public Const NumJusAprov_apv As String = "NumJusAprov_apv"
        Public Const Num_apv As String = "Num_apv"

    End Class
#End Region	

#Region "Properties" 
    ''' <summary>
    ''' Read through GetField with the cached slot and the column name, then converted by GetShort
    ''' into the Int16 the property exposes.
    ''' </summary>
    Public Overridable Property Empresa_apv As Int16
        Get
            ' GetField receives the cached field slot together with the column name. Every typed
            ' property below uses this pair, so the name string must match the ColumnNames
            ' constant.
            Return Me.GetShort(MyBase.GetField(Me.fields.Empresa_apv, "Empresa_apv"))
        End Get
        Set(value As Int16)
            ' The setter resolves the same field slot as the getter before writing, so reads and
            ' writes always hit the same column.
            Me.SetShort(MyBase.GetField(Me.fields.Empresa_apv, "Empresa_apv"), value)
       End Set
    End Property

    Public Overridable Property NumProc_apv As Int32
        Get
            ' GetInteger converts the field for the Int32 property. NumJusAprov_apv and Num_apv
            ' use the same pair of calls.
            Return Me.GetInteger(MyBase.GetField(Me.fields.NumProc_apv, "NumProc_apv"))
        End Get
        Set(value As Int32)
            Me.SetInteger(MyBase.GetField(Me.fields.NumProc_apv, "NumProc_apv"), value)
       End Set
    End Property

    Public Overridable Property NumParc_apv As Int16
        Get
            Return Me.GetShort(MyBase.GetField(Me.fields.NumParc_apv, "NumParc_apv"))
        End Get
        Set(value As Int16)
            Me.SetShort(MyBase.GetField(Me.fields.NumParc_apv, "NumParc_apv"), value)
       End Set
    End Property

    Public Overridable Property Obra_apv As String
        Get
            ' Text columns go through GetString. The VarChar lengths belong to the Parameters
            ' definitions, and this getter does not apply them.
            Return Me.GetString(MyBase.GetField(Me.fields.Obra_apv, "Obra_apv"))
        End Get
        Set(value As String)
            Me.SetString(MyBase.GetField(Me.fields.Obra_apv, "Obra_apv"), value)
       End Set
    End Property

    Public Overridable Property Quem_apv As String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.Quem_apv, "Quem_apv"))
        End Get
        Set(value As String)
            Me.SetString(MyBase.GetField(Me.fields.Quem_apv, "Quem_apv"), value)
       End Set
    End Property

    Public Overridable Property DataAprov_apv As DateTime
        Get
            ' GetDateTime converts the field for the DateTime property, and SetDateTime below
            ' writes it back through the same slot.
            Return Me.GetDateTime(MyBase.GetField(Me.fields.DataAprov_apv, "DataAprov_apv"))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(MyBase.GetField(Me.fields.DataAprov_apv, "DataAprov_apv"), value)
       End Set
    End Property

    Public Overridable Property CodCargo_apv As String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.CodCargo_apv, "CodCargo_apv"))
        End Get
        Set(value As String)
            Me.SetString(MyBase.GetField(Me.fields.CodCargo_apv, "CodCargo_apv"), value)
       End Set
    End Property

    Public Overridable Property CodDep_apv As String
        Get
            Return Me.GetString(MyBase.GetField(Me.fields.CodDep_apv, "CodDep_apv"))
        End Get
        Set(value As String)
            Me.SetString(MyBase.GetField(Me.fields.CodDep_apv, "CodDep_apv"), value)
       End Set
    End Property

    Public Overridable Property NumJusAprov_apv As Int32
        Get
            Return Me.GetInteger(MyBase.GetField(Me.fields.NumJusAprov_apv, "NumJusAprov_apv"))
        End Get
        Set(value As Int32)
            Me.SetInteger(MyBase.GetField(Me.fields.NumJusAprov_apv, "NumJusAprov_apv"), value)
       End Set
    End Property

    Public Overridable Property Num_apv As Int32
        Get
            Return Me.GetInteger(MyBase.GetField(Me.fields.Num_apv, "Num_apv"))
        End Get
        Set(value As Int32)
            ' A value set here is not sent by the insert command. That command omits Num_apv from
            ' its column list and returns the identity through it.
            Me.SetInteger(MyBase.GetField(Me.fields.Num_apv, "Num_apv"), value)
       End Set
    End Property

    ''' <summary>
    ''' String-typed wrapper over the typed property. A database null reads as an empty string.
    ''' </summary>
    Public Overridable Property s_Empresa_apv As String
        Get
            ' The null check comes first, so a null column never reaches GetShortAsString and
            ' reads as String.Empty instead.
            If IsColumnNull("Empresa_apv") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(Me.fields.Empresa_apv, "Empresa_apv"))
            End If
        End Get
        Set(value As String)
            ' An empty string writes a database null rather than a value. Any other text is
            ' converted to Int16, so non-numeric text fails at that conversion.
            If String.Empty = value Then
                SetColumnNull("Empresa_apv")
            Else
                ' SetShortAsString converts the text, and the result goes through the typed
                ' Empresa_apv setter, so both the typed and the string paths write the same field
                ' slot.
                Me.Empresa_apv = MyBase.SetShortAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_NumProc_apv As String
        Get
            If IsColumnNull("NumProc_apv") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_apv, "NumProc_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumProc_apv")
            Else
                ' Text such as "123" becomes the Int32 value 123, written through the NumProc_apv
                ' setter.
                Me.NumProc_apv = MyBase.SetIntegerAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_NumParc_apv As String
        Get
            If IsColumnNull("NumParc_apv") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(Me.fields.NumParc_apv, "NumParc_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumParc_apv")
            Else
                ' NumParc_apv is Int16 like Empresa_apv, so it uses the short conversion helpers
                ' on both the read and write sides.
                Me.NumParc_apv = MyBase.SetShortAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_Obra_apv As String
        Get
            If IsColumnNull("Obra_apv") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Obra_apv, "Obra_apv"))
            End If
        End Get
        Set(value As String)
            ' For text columns, an empty string also becomes null. An empty Obra_apv written
            ' through s_Obra_apv is therefore stored as null, not as an empty string.
            If String.Empty = value Then
                SetColumnNull("Obra_apv")
            Else
                ' The converted text is assigned through the Obra_apv property. A non-empty value
                ' always goes through this branch, however short.
                Me.Obra_apv = MyBase.SetStringAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_Quem_apv As String
        Get
            If IsColumnNull("Quem_apv") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.Quem_apv, "Quem_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Quem_apv")
            Else
                ' Quem_apv follows the same rule as Obra_apv: empty text becomes a database null,
                ' and anything else is written through the typed property.
                Me.Quem_apv = MyBase.SetStringAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_DataAprov_apv As String
        Get
            If IsColumnNull("DataAprov_apv") Then
                Return String.Empty
            Else
                ' A non-null date is turned into text by GetDateTimeAsString.
                Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAprov_apv, "DataAprov_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("DataAprov_apv")
            Else
                ' The conversion from text to DateTime happens inside SetDateTimeAsString.
                Me.DataAprov_apv = MyBase.SetDateTimeAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_CodCargo_apv As String
        Get
            If IsColumnNull("CodCargo_apv") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.CodCargo_apv, "CodCargo_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CodCargo_apv")
            Else
                ' CodCargo_apv, like the other text columns, cannot be stored as an empty string
                ' through this wrapper, because empty text takes the null branch.
                Me.CodCargo_apv = MyBase.SetStringAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_CodDep_apv As String
        Get
            If IsColumnNull("CodDep_apv") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Me.fields.CodDep_apv, "CodDep_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CodDep_apv")
            Else
                ' Non-empty text is written through the typed CodDep_apv property, just as for the
                ' other text columns.
                Me.CodDep_apv = MyBase.SetStringAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_NumJusAprov_apv As String
        Get
            If IsColumnNull("NumJusAprov_apv") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumJusAprov_apv, "NumJusAprov_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumJusAprov_apv")
            Else
                ' NumJusAprov_apv uses the Int32 helpers, matching its Int type in Parameters.
                Me.NumJusAprov_apv = MyBase.SetIntegerAsString(value)
            End If
       End Set
    End Property

    Public Overridable Property s_Num_apv As String
        Get
            If IsColumnNull("Num_apv") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.Num_apv, "Num_apv"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Num_apv")
            Else
                ' Setting Num_apv as text follows the same rules, including a null for an empty
                ' string.
                Me.Num_apv = MyBase.SetIntegerAsString(value)
            End If
       End Set
    End Property


#End Region  

#Region "Fields Struct"
    ''' <summary>
    ''' Holds the ADODB field slots passed to GetField, one per column.
    ''' </summary>
    Private class MyFields
        ''' <summary>
        ''' Auto-implemented properties, so each slot starts as Nothing. GetField always receives a
        ''' slot together with its column name.
        ''' </summary>
        Public Property Empresa_apv As UAUADODB.Field
        Public Property NumProc_apv As UAUADODB.Field
        Public Property NumParc_apv As UAUADODB.Field
        Public Property Obra_apv As UAUADODB.Field
        Public Property Quem_apv As UAUADODB.Field
        Public Property DataAprov_apv As UAUADODB.Field
        Public Property CodCargo_apv As UAUADODB.Field
        Public Property CodDep_apv As UAUADODB.Field
        Public Property NumJusAprov_apv As UAUADODB.Field
        Public Property Num_apv As UAUADODB.Field
    End Class
#End Region	

#Region "Intellisense Classes"

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. COM clients cannot read the Const members of ColumnNames,
    ''' so the names are exposed as read-only properties instead.
    ''' </summary>
    <ComClass()> _
    Public class AprovEmissaoColumnNames

        ''' <summary>
        ''' Each property returns the matching AprovEmissao.ColumnNames constant, so COM callers see
        ''' the same strings that .NET callers get from the constants.
        ''' </summary>
        Public ReadOnly Property Empresa_apv() As String
            Get
                Return AprovEmissao.ColumnNames.Empresa_apv
            End Get
        End Property

        Public ReadOnly Property NumProc_apv() As String
            Get
                Return AprovEmissao.ColumnNames.NumProc_apv
            End Get
        End Property

        Public ReadOnly Property NumParc_apv() As String
            Get
                Return AprovEmissao.ColumnNames.NumParc_apv
            End Get
        End Property

        Public ReadOnly Property Obra_apv() As String
            Get
                Return AprovEmissao.ColumnNames.Obra_apv
            End Get
        End Property

        Public ReadOnly Property Quem_apv() As String
            Get
                Return AprovEmissao.ColumnNames.Quem_apv
            End Get
        End Property

        Public ReadOnly Property DataAprov_apv() As String
            Get
                Return AprovEmissao.ColumnNames.DataAprov_apv
            End Get
        End Property

        Public ReadOnly Property CodCargo_apv() As String
            Get
                Return AprovEmissao.ColumnNames.CodCargo_apv
            End Get
        End Property

        Public ReadOnly Property CodDep_apv() As String
            Get
                Return AprovEmissao.ColumnNames.CodDep_apv
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apv() As String
            Get
                Return AprovEmissao.ColumnNames.NumJusAprov_apv
            End Get
        End Property

        Public ReadOnly Property Num_apv() As String
            Get
                Return AprovEmissao.ColumnNames.Num_apv
            End Get
        End Property

    End Class
#End Region	

    ''' <summary>
    ''' One slot holder per entity instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until that method is first called.
    ''' </summary>
    Private cg As AprovEmissaoColumnNames

    ''' <summary>
    ''' Stays Nothing until Joins is first read, so no proxy is handed to the query for entities
    ''' that never use joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and handed to the query through SetJoins on first access. Later
    ''' reads return the same proxy, so joins added to it stay attached to this query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' SetJoins is called only on this first read, so the query keeps the one proxy
                ' that callers later add joins to.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
	
        End Get
    End Property

#Region "Where Clause"

#Region "JoinClause" 
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            ' Wraps a JoinParameter that already lives in the proxy's list. The clause itself
            ' keeps only caches on top of it.
            Me._joinparameter = JParameter
        End Sub
		
		
        ''' <summary>
        ''' Adds a column from the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column is added to the wrapped JoinParameter, so it persists beyond this
            ' JoinClause wrapper.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
		
        Public Sub ClearResultColumn()
            ' Clears, on the wrapped JoinParameter, the result columns that AddResultColumn added
            ' from the joined table.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
        Protected Sub ClearJoinConditions()
            ' The dictionary and the cached conditions are cleared together, so later reads create
            ' and register fresh conditions rather than returning ones that are no longer in the
            ' dictionary.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_apv_J = Nothing
            Me._NumProc_apv_J = Nothing
            Me._NumParc_apv_J = Nothing
            Me._Obra_apv_J = Nothing
            Me._Quem_apv_J = Nothing
            Me._DataAprov_apv_J = Nothing
            Me._CodCargo_apv_J = Nothing
            Me._CodDep_apv_J = Nothing
            Me._NumJusAprov_apv_J = Nothing
            Me._Num_apv_J = Nothing
        End Sub
		
        ''' <summary>
        ''' Returns the join condition for a column, creating it only if the key is not present yet.
        ''' Repeated calls with the same column and source therefore return one shared condition.
        ''' </summary>
        Public Overloads Function AddJoinCondition(
            ByVal FromJoinClause As JoinClause,
            ByVal ColumnParameter As UAUADODB.Parameter,
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
            ' The condition that is returned, found under the computed key or newly created.
            Dim jc As JoinCondition
            Dim strColumnNameForJoinDictionary As String
	
            ' Without a source clause, the key is the bare column name, for example Obra_apv. That
            ' is the same key the TearOffJoinParameter properties use, so both paths find the same
            ' condition.
            If FromJoinClause Is Nothing Then
                strColumnNameForJoinDictionary = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's alias, for example
                ' [A].[Obra_apv]. Such a condition is kept separate from the bare-named one.
                strColumnNameForJoinDictionary = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
				
            ' The lookup makes repeated calls return one condition per key. The Operand argument
            ' applies only when the condition is created and is ignored if the key already exists.
            If Me._joinparameter.JoinConditions.ContainsKey(strColumnNameForJoinDictionary) Then
                jc = Me._joinparameter.JoinConditions(strColumnNameForJoinDictionary)	
            Else
                ' The new condition gets the computed key, the column parameter and the operand.
                ' Unlike the tear-off version, its last argument is Nothing instead of the table
                ' name.
                jc = New JoinCondition(strColumnNameForJoinDictionary, ColumnParameter, "", Operand, False, Nothing, Nothing)	
                Me._joinparameter.AddJoinCondition(jc)
            End If
					
            Return jc
        End Function
		
        ''' <summary>
        ''' Created once per JoinClause. A new JoinClause, like the ones JoinsProxy returns on each
        ''' lookup, starts with its own tear-off and its own cache.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter rather than this clause, so it works
                    ' on the same JoinConditions dictionary that AddJoinCondition uses.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        Private _tearOff As TearOffJoinParameter = Nothing
		
        ''' <summary>
        ''' Cached per JoinClause instance. The condition itself lives in the JoinParameter, so it
        ''' survives across JoinClause wrappers for the same alias.
        ''' </summary>
        Public ReadOnly Property Empresa_apv() As JoinCondition
            Get
                ' The first read on this wrapper goes through the tear-off, which finds or adds
                ' the Empresa_apv condition. Later reads return the cached object.
                If _Empresa_apv_J Is Nothing Then
                    _Empresa_apv_J = TearOff.Empresa_apv
                End If
	
                Return _Empresa_apv_J
            End Get
        End Property
        Public ReadOnly Property NumProc_apv() As JoinCondition
            Get
                If _NumProc_apv_J Is Nothing Then
                    _NumProc_apv_J = TearOff.NumProc_apv
                End If
	
                Return _NumProc_apv_J
            End Get
        End Property
        Public ReadOnly Property NumParc_apv() As JoinCondition
            Get
                If _NumParc_apv_J Is Nothing Then
                    _NumParc_apv_J = TearOff.NumParc_apv
                End If
	
                Return _NumParc_apv_J
            End Get
        End Property
        Public ReadOnly Property Obra_apv() As JoinCondition
            Get
                If _Obra_apv_J Is Nothing Then
                    _Obra_apv_J = TearOff.Obra_apv
                End If
	
                Return _Obra_apv_J
            End Get
        End Property
        Public ReadOnly Property Quem_apv() As JoinCondition
            Get
                If _Quem_apv_J Is Nothing Then
                    _Quem_apv_J = TearOff.Quem_apv
                End If
	
                Return _Quem_apv_J
            End Get
        End Property
        Public ReadOnly Property DataAprov_apv() As JoinCondition
            Get
                If _DataAprov_apv_J Is Nothing Then
                    _DataAprov_apv_J = TearOff.DataAprov_apv
                End If
	
                Return _DataAprov_apv_J
            End Get
        End Property
        Public ReadOnly Property CodCargo_apv() As JoinCondition
            Get
                If _CodCargo_apv_J Is Nothing Then
                    _CodCargo_apv_J = TearOff.CodCargo_apv
                End If
	
                Return _CodCargo_apv_J
            End Get
        End Property
        Public ReadOnly Property CodDep_apv() As JoinCondition
            Get
                If _CodDep_apv_J Is Nothing Then
                    _CodDep_apv_J = TearOff.CodDep_apv
                End If
	
                Return _CodDep_apv_J
            End Get
        End Property
        Public ReadOnly Property NumJusAprov_apv() As JoinCondition
            Get
                If _NumJusAprov_apv_J Is Nothing Then
                    _NumJusAprov_apv_J = TearOff.NumJusAprov_apv
                End If
	
                Return _NumJusAprov_apv_J
            End Get
        End Property
        Public ReadOnly Property Num_apv() As JoinCondition
            Get
                If _Num_apv_J Is Nothing Then
                    _Num_apv_J = TearOff.Num_apv
                End If
	
                Return _Num_apv_J
            End Get
        End Property
		
        ''' <summary>
        ''' Cached conditions, one per column, each Nothing until its property is first read on this
        ''' wrapper or after ClearJoinConditions.
        ''' </summary>
        Private _Empresa_apv_J As JoinCondition = Nothing
		
        Private _NumProc_apv_J As JoinCondition = Nothing
		
        Private _NumParc_apv_J As JoinCondition = Nothing
		
        Private _Obra_apv_J As JoinCondition = Nothing
		
        Private _Quem_apv_J As JoinCondition = Nothing
		
        Private _DataAprov_apv_J As JoinCondition = Nothing
		
        Private _CodCargo_apv_J As JoinCondition = Nothing
		
        Private _CodDep_apv_J As JoinCondition = Nothing
		
        Private _NumJusAprov_apv_J As JoinCondition = Nothing
		
        Private _Num_apv_J As JoinCondition = Nothing
		
        ''' <summary>
        ''' The JoinParameter held by the proxy. All conditions and result columns added through
        ''' this clause are stored there.
        ''' </summary>
        Private _joinparameter As JoinParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
			
            Public Sub New(ByVal clause As JoinParameter)
                ' The JoinParameter is the tear-off's only state. Every property looks up and adds
                ' conditions on it.
                Me._clause = clause
            End Sub
		
			
            Public ReadOnly Property Empresa_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    ' Checking the key first keeps one condition per column in the JoinParameter,
                    ' no matter how many times the property is read.
                    If _clause.JoinConditions.ContainsKey("Empresa_apv") then
                        jc = _clause.JoinConditions("Empresa_apv")
                    Else
                        ' A new condition carries the bare column name as its key, the column's
                        ' parameter, the Equal operand and "AprovEmissao" as its last argument.
                        jc = new JoinCondition("Empresa_apv",Parameters.Empresa_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property NumProc_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumProc_apv") then
                        jc = _clause.JoinConditions("NumProc_apv")
                    Else
                        jc = new JoinCondition("NumProc_apv",Parameters.NumProc_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property NumParc_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParc_apv") then
                        jc = _clause.JoinConditions("NumParc_apv")
                    Else
                        jc = new JoinCondition("NumParc_apv",Parameters.NumParc_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property Obra_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_apv") then
                        jc = _clause.JoinConditions("Obra_apv")
                    Else
                        jc = new JoinCondition("Obra_apv",Parameters.Obra_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property Quem_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Quem_apv") then
                        jc = _clause.JoinConditions("Quem_apv")
                    Else
                        jc = new JoinCondition("Quem_apv",Parameters.Quem_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property DataAprov_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAprov_apv") then
                        jc = _clause.JoinConditions("DataAprov_apv")
                    Else
                        jc = new JoinCondition("DataAprov_apv",Parameters.DataAprov_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property CodCargo_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodCargo_apv") then
                        jc = _clause.JoinConditions("CodCargo_apv")
                    Else
                        jc = new JoinCondition("CodCargo_apv",Parameters.CodCargo_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property CodDep_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodDep_apv") then
                        jc = _clause.JoinConditions("CodDep_apv")
                    Else
                        jc = new JoinCondition("CodDep_apv",Parameters.CodDep_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property NumJusAprov_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumJusAprov_apv") then
                        jc = _clause.JoinConditions("NumJusAprov_apv")
                    Else
                        jc = new JoinCondition("NumJusAprov_apv",Parameters.NumJusAprov_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
            Public ReadOnly Property Num_apv() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_apv") then
                        jc = _clause.JoinConditions("Num_apv")
                    Else
                        jc = new JoinCondition("Num_apv",Parameters.Num_apv, "", WhereParameter.Operand.Equal, False, nothing, "AprovEmissao")
	
                        _clause.AddJoinCondition(jc)
                    End If
	
	
                    Return jc
                End Get
            End Property
			
            Private _clause as JoinParameter
        End Class
		
    End Class 
	
#End Region

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits ListJoinsParameter
		
        ''' <summary>
        ''' An unknown alias returns Nothing rather than raising an error. Each call for a known
        ''' alias wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public ReadOnly Property [Get](ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains on the base list decides between wrapping the stored JoinParameter and
                ' returning Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is made on each lookup, so its caches start empty, but
                    ' conditions already in the JoinParameter are still found by key.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
        	
    End Class
#End Region

End Class
