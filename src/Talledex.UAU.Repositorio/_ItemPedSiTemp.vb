' Maps the ItemPedSiTemp table onto a SqlClientEntity that holds loaded rows and a current-row
' cursor; the table has twelve columns, and eleven of them form the primary key. Typed and string
' properties read and write columns of the current row. The ColumnNames and Parameters classes
' give the SQL names and ADO parameter shapes that the load, insert, update and delete commands
' are built from. The Where, Aggregate and Joins clauses register conditions on the base Query
' lazily, the first time each column property is read, and their reset methods clear them. The DTO
' methods validate an ItemPedSiTempInfo before passing it to the base Insert, Alter or Delete, and
' Delete also removes the matching row from the loaded set.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit, so this is only used through a subclass. The columns appear in one fixed order
''' everywhere: ColumnNames, Parameters, CreateParameters, the clause classes and the DTO copies all
''' run from Empresa_Tmp to Qtde_Tmp. Keep that order when adding a column, because insert values
''' are bound to their placeholders by position.
''' </summary>
Public MustInherit Class _ItemPedSiTemp
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is set before any other member runs. LoadAll, LoadByPrimaryKey, the insert and
    ''' delete builders and every WhereParameter read it as the table name, so a subclass that
    ''' changes it redirects all of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItemPedSiTemp"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base with no validation. The overload that takes an
    ''' ItemPedSiTempInfo validates its input and may reuse an existing row instead.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Two layers. The nested tear-off builds and registers a new condition on every read. The
    ''' properties of WhereClause itself cache the first condition per column. So reading
    ''' Where.Obra_Tmp twice yields one condition, while reading Where.TearOff.Obra_Tmp twice yields
    ''' two conditions on the same column, which is how a column gets more than one test.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Holds no per-column state, only the owning clause, so one instance can serve every read.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds an Equal condition on the column, bound to a newly obtained
            ''' Parameters.Empresa_Tmp, and adds it to the query before returning it. The caller
            ''' therefore works on an object that is already part of the query.
            ''' </summary>
            Public ReadOnly Property Empresa_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Tmp, Parameters.Empresa_Tmp, WhereParameter.Operand.Equal)
                    ' The entity's QuerySource is passed along, so the condition is tied to this
                    ' entity's table name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Tmp, Parameters.Obra_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_Tmp, Parameters.Item_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mes_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_Tmp, Parameters.Mes_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_Tmp, Parameters.Comp_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_Tmp, Parameters.Prod_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Tmp, Parameters.Contrato_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPl_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPl_Tmp, Parameters.InsumoPl_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Insumo_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Insumo_Tmp, Parameters.Insumo_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPedido_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_Tmp, Parameters.NumPedido_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemPed_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPed_Tmp, Parameters.ItemPed_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_Tmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Tmp, Parameters.Qtde_Tmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Kept so the tear-off can reach the owning entity through the outer clause's private
            ''' _entity, which a nested class is allowed to read.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Created once per WhereClause, on first use, and shared by all column properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old conditions in the
        ''' query. Flushing only the query would leave the properties returning objects that were
        ''' flushed, and because those caches are not Nothing, the conditions would never be
        ''' registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_Tmp_W = Nothing
            _Obra_Tmp_W = Nothing
            _Item_Tmp_W = Nothing
            _Mes_Tmp_W = Nothing
            _Comp_Tmp_W = Nothing
            _Prod_Tmp_W = Nothing
            _Contrato_Tmp_W = Nothing
            _InsumoPl_Tmp_W = Nothing
            _Insumo_Tmp_W = Nothing
            _NumPedido_Tmp_W = Nothing
            _ItemPed_Tmp_W = Nothing
            _Qtde_Tmp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' On the first read this registers one condition through the tear-off. Later reads return
        ''' that same object until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_Tmp() As WhereParameter
            Get
                If _Empresa_Tmp_W Is Nothing Then
                    _Empresa_Tmp_W = TearOff.Empresa_Tmp
                End If
                Return _Empresa_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Obra_Tmp() As WhereParameter
            Get
                If _Obra_Tmp_W Is Nothing Then
                    _Obra_Tmp_W = TearOff.Obra_Tmp
                End If
                Return _Obra_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Item_Tmp() As WhereParameter
            Get
                If _Item_Tmp_W Is Nothing Then
                    _Item_Tmp_W = TearOff.Item_Tmp
                End If
                Return _Item_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Mes_Tmp() As WhereParameter
            Get
                If _Mes_Tmp_W Is Nothing Then
                    _Mes_Tmp_W = TearOff.Mes_Tmp
                End If
                Return _Mes_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Comp_Tmp() As WhereParameter
            Get
                If _Comp_Tmp_W Is Nothing Then
                    _Comp_Tmp_W = TearOff.Comp_Tmp
                End If
                Return _Comp_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Prod_Tmp() As WhereParameter
            Get
                If _Prod_Tmp_W Is Nothing Then
                    _Prod_Tmp_W = TearOff.Prod_Tmp
                End If
                Return _Prod_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Tmp() As WhereParameter
            Get
                If _Contrato_Tmp_W Is Nothing Then
                    _Contrato_Tmp_W = TearOff.Contrato_Tmp
                End If
                Return _Contrato_Tmp_W
            End Get
        End Property

        Public ReadOnly Property InsumoPl_Tmp() As WhereParameter
            Get
                If _InsumoPl_Tmp_W Is Nothing Then
                    _InsumoPl_Tmp_W = TearOff.InsumoPl_Tmp
                End If
                Return _InsumoPl_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Insumo_Tmp() As WhereParameter
            Get
                If _Insumo_Tmp_W Is Nothing Then
                    _Insumo_Tmp_W = TearOff.Insumo_Tmp
                End If
                Return _Insumo_Tmp_W
            End Get
        End Property

        Public ReadOnly Property NumPedido_Tmp() As WhereParameter
            Get
                If _NumPedido_Tmp_W Is Nothing Then
                    _NumPedido_Tmp_W = TearOff.NumPedido_Tmp
                End If
                Return _NumPedido_Tmp_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_Tmp() As WhereParameter
            Get
                If _ItemPed_Tmp_W Is Nothing Then
                    _ItemPed_Tmp_W = TearOff.ItemPed_Tmp
                End If
                Return _ItemPed_Tmp_W
            End Get
        End Property

        ''' <summary>
        ''' Qtde_Tmp is the one column outside the primary key. Its condition uses the adDouble
        ''' parameter shape, unlike the SqlDbType shapes of the other columns.
        ''' </summary>
        Public ReadOnly Property Qtde_Tmp() As WhereParameter
            Get
                If _Qtde_Tmp_W Is Nothing Then
                    _Qtde_Tmp_W = TearOff.Qtde_Tmp
                End If
                Return _Qtde_Tmp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means this clause has not registered a condition for
        ''' that column yet.
        ''' </summary>
        Private _Empresa_Tmp_W As WhereParameter = Nothing
        Private _Obra_Tmp_W As WhereParameter = Nothing
        Private _Item_Tmp_W As WhereParameter = Nothing
        Private _Mes_Tmp_W As WhereParameter = Nothing
        Private _Comp_Tmp_W As WhereParameter = Nothing
        Private _Prod_Tmp_W As WhereParameter = Nothing
        Private _Contrato_Tmp_W As WhereParameter = Nothing
        Private _InsumoPl_Tmp_W As WhereParameter = Nothing
        Private _Insumo_Tmp_W As WhereParameter = Nothing
        Private _NumPedido_Tmp_W As WhereParameter = Nothing
        Private _ItemPed_Tmp_W As WhereParameter = Nothing
        Private _Qtde_Tmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every condition. The nested tear-off reads it through
        ''' _clause.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use, so cached conditions persist across reads
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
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
    ''' Mirrors WhereClause. Tear-off reads add a new AggregateParameter to the Query every time,
    ''' the outer properties cache one per column, and AggregateClauseReset clears both. Unlike
    ''' WHERE conditions, aggregate parameters are added without the QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds an aggregate parameter for the column and appends it to the query's
            ''' aggregate list. The returned object is already registered.
            ''' </summary>
            Public ReadOnly Property Empresa_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Tmp, Parameters.Empresa_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Tmp, Parameters.Obra_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_Tmp, Parameters.Item_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mes_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_Tmp, Parameters.Mes_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_Tmp, Parameters.Comp_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_Tmp, Parameters.Prod_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Tmp, Parameters.Contrato_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPl_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPl_Tmp, Parameters.InsumoPl_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Insumo_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Insumo_Tmp, Parameters.Insumo_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPedido_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_Tmp, Parameters.NumPedido_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemPed_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPed_Tmp, Parameters.ItemPed_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_Tmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Tmp, Parameters.Qtde_Tmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Same pairing as WhereClauseReset. The cache fields and FlushAggregateParameters must
        ''' both be cleared so that the next property read registers afresh instead of returning a
        ''' flushed object.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_Tmp_W = Nothing
            _Obra_Tmp_W = Nothing
            _Item_Tmp_W = Nothing
            _Mes_Tmp_W = Nothing
            _Comp_Tmp_W = Nothing
            _Prod_Tmp_W = Nothing
            _Contrato_Tmp_W = Nothing
            _InsumoPl_Tmp_W = Nothing
            _Insumo_Tmp_W = Nothing
            _NumPedido_Tmp_W = Nothing
            _ItemPed_Tmp_W = Nothing
            _Qtde_Tmp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Lazy like the Where properties. The first read appends one aggregate parameter, and
        ''' later reads reuse it until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_Tmp() As AggregateParameter
            Get
                If _Empresa_Tmp_W Is Nothing Then
                    _Empresa_Tmp_W = TearOff.Empresa_Tmp
                End If
                Return _Empresa_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Obra_Tmp() As AggregateParameter
            Get
                If _Obra_Tmp_W Is Nothing Then
                    _Obra_Tmp_W = TearOff.Obra_Tmp
                End If
                Return _Obra_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Item_Tmp() As AggregateParameter
            Get
                If _Item_Tmp_W Is Nothing Then
                    _Item_Tmp_W = TearOff.Item_Tmp
                End If
                Return _Item_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Mes_Tmp() As AggregateParameter
            Get
                If _Mes_Tmp_W Is Nothing Then
                    _Mes_Tmp_W = TearOff.Mes_Tmp
                End If
                Return _Mes_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Comp_Tmp() As AggregateParameter
            Get
                If _Comp_Tmp_W Is Nothing Then
                    _Comp_Tmp_W = TearOff.Comp_Tmp
                End If
                Return _Comp_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Prod_Tmp() As AggregateParameter
            Get
                If _Prod_Tmp_W Is Nothing Then
                    _Prod_Tmp_W = TearOff.Prod_Tmp
                End If
                Return _Prod_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Tmp() As AggregateParameter
            Get
                If _Contrato_Tmp_W Is Nothing Then
                    _Contrato_Tmp_W = TearOff.Contrato_Tmp
                End If
                Return _Contrato_Tmp_W
            End Get
        End Property

        Public ReadOnly Property InsumoPl_Tmp() As AggregateParameter
            Get
                If _InsumoPl_Tmp_W Is Nothing Then
                    _InsumoPl_Tmp_W = TearOff.InsumoPl_Tmp
                End If
                Return _InsumoPl_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Insumo_Tmp() As AggregateParameter
            Get
                If _Insumo_Tmp_W Is Nothing Then
                    _Insumo_Tmp_W = TearOff.Insumo_Tmp
                End If
                Return _Insumo_Tmp_W
            End Get
        End Property

        Public ReadOnly Property NumPedido_Tmp() As AggregateParameter
            Get
                If _NumPedido_Tmp_W Is Nothing Then
                    _NumPedido_Tmp_W = TearOff.NumPedido_Tmp
                End If
                Return _NumPedido_Tmp_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_Tmp() As AggregateParameter
            Get
                If _ItemPed_Tmp_W Is Nothing Then
                    _ItemPed_Tmp_W = TearOff.ItemPed_Tmp
                End If
                Return _ItemPed_Tmp_W
            End Get
        End Property

        Public ReadOnly Property Qtde_Tmp() As AggregateParameter
            Get
                If _Qtde_Tmp_W Is Nothing Then
                    _Qtde_Tmp_W = TearOff.Qtde_Tmp
                End If
                Return _Qtde_Tmp_W
            End Get
        End Property

        Private _Empresa_Tmp_W As AggregateParameter = Nothing
        Private _Obra_Tmp_W As AggregateParameter = Nothing
        Private _Item_Tmp_W As AggregateParameter = Nothing
        Private _Mes_Tmp_W As AggregateParameter = Nothing
        Private _Comp_Tmp_W As AggregateParameter = Nothing
        Private _Prod_Tmp_W As AggregateParameter = Nothing
        Private _Contrato_Tmp_W As AggregateParameter = Nothing
        Private _InsumoPl_Tmp_W As AggregateParameter = Nothing
        Private _Insumo_Tmp_W As AggregateParameter = Nothing
        Private _NumPedido_Tmp_W As AggregateParameter = Nothing
        Private _ItemPed_Tmp_W As AggregateParameter = Nothing
        Private _Qtde_Tmp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Fill Methods"

    ''' <summary>
    ''' Selects every row and column, passing Nothing as the parameter list. The table name is
    ''' written without brackets here, unlike the other statements, so this text depends on
    ''' QuerySource being a plain identifier. The Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Takes the eleven key columns in alphabetical order, the same order as GetPrimaryKeyFields,
    ''' but adds them to the parameter list in column order, Empresa_Tmp first. Qtde_Tmp is not part
    ''' of the key and has no argument.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Comp_Tmp As string, Contrato_Tmp As Integer, Empresa_Tmp As Short, _
                                                 InsumoPl_Tmp As string, Insumo_Tmp As string, ItemPed_Tmp As Short, _
                                                 Item_Tmp As string, Mes_Tmp As DateTime, NumPedido_Tmp As Integer, _
                                                 Obra_Tmp As string, Prod_Tmp As Integer) As Boolean
        ' The locals keep the argument types. The values go into the ListDictionary as objects
        ' typed Short, Integer, String or DateTime, matching the SmallInt, Int, VarChar and
        ' DateTime parameter shapes.
        Dim params_Comp_Tmp As string = Comp_Tmp
        Dim params_Empresa_Tmp As Short = Empresa_Tmp
        Dim params_Obra_Tmp As string = Obra_Tmp
        Dim params_Item_Tmp As string = Item_Tmp
        Dim params_Mes_Tmp As DateTime = Mes_Tmp
        Dim params_Prod_Tmp As Integer = Prod_Tmp
        Dim params_Contrato_Tmp As Integer = Contrato_Tmp
        Dim params_InsumoPl_Tmp As string = InsumoPl_Tmp
        Dim params_Insumo_Tmp As string = Insumo_Tmp
        Dim params_NumPedido_Tmp As Integer = NumPedido_Tmp
        Dim params_ItemPed_Tmp As Short = ItemPed_Tmp

        ' The keys are Parameter objects from the Parameters class and the values are the
        ' arguments. sqlWherePK starts empty and stays empty until after the SELECT text is
        ' appended.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim sqlWherePK As String = ""
        parameters.Add(_ItemPedSiTemp.Parameters.Empresa_Tmp, params_Empresa_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.Obra_Tmp, params_Obra_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.Item_Tmp, params_Item_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.Mes_Tmp, params_Mes_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.Comp_Tmp, params_Comp_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.Prod_Tmp, params_Prod_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.Contrato_Tmp, params_Contrato_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.InsumoPl_Tmp, params_InsumoPl_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.Insumo_Tmp, params_Insumo_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.NumPedido_Tmp, params_NumPedido_Tmp)
        parameters.Add(_ItemPedSiTemp.Parameters.ItemPed_Tmp, params_ItemPed_Tmp)

        ' The declaration block comes first, built from the parameter list. The SELECT is then
        ' appended while sqlWherePK is still empty, so at that point the text ends in WHERE
        ' followed by nothing.
        Dim sqlDeclareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' Gera Where com base nas chaves primárias
        sqlDeclareParameters += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWherePK
        ' E acrecenta a query da Primary Key
        sqlWherePK = MyBase.GetWherePrimaryKey()
        ' The key predicate from GetWherePrimaryKey is joined on only here. The full text is the
        ' declarations, then SELECT * FROM [ItemPedSiTemp] WHERE, then the predicate.
        Return MyBase.LoadFromSql(sqlDeclareParameters + sqlWherePK, parameters, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "ColumnNamesCOM"

    ''' <summary>
    ''' Returns one shared ItemPedSiTempColumnNames per entity, created on the first call and kept
    ''' in xw. Its properties only return constants, so sharing it carries no state.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItemPedSiTempColumnNames

        If xw Is Nothing Then
            xw = New ItemPedSiTempColumnNames()
        End If
        Return xw

    End Function

    ''' <summary>
    ''' ComClass exposes these read-only properties to COM clients. ColumnNames is ComVisible(False)
    ''' and holds constants rather than properties. Each property here returns the same text as the
    ''' matching ColumnNames constant.
    ''' </summary>
    <ComClass()>
    Public Class ItemPedSiTempColumnNames

        Public ReadOnly Property Empresa_Tmp() As String
            Get
                Return ColumnNames.Empresa_Tmp
            End Get
        End Property

        Public ReadOnly Property Obra_Tmp() As String
            Get
                Return ColumnNames.Obra_Tmp
            End Get
        End Property

        Public ReadOnly Property Item_Tmp() As String
            Get
                Return ColumnNames.Item_Tmp
            End Get
        End Property

        Public ReadOnly Property Mes_Tmp() As String
            Get
                Return ColumnNames.Mes_Tmp
            End Get
        End Property

        Public ReadOnly Property Comp_Tmp() As String
            Get
                Return ColumnNames.Comp_Tmp
            End Get
        End Property

        Public ReadOnly Property Prod_Tmp() As String
            Get
                Return ColumnNames.Prod_Tmp
            End Get
        End Property

        Public ReadOnly Property Contrato_Tmp() As String
            Get
                Return ColumnNames.Contrato_Tmp
            End Get
        End Property

        Public ReadOnly Property InsumoPl_Tmp() As String
            Get
                Return ColumnNames.InsumoPl_Tmp
            End Get
        End Property

        Public ReadOnly Property Insumo_Tmp() As String
            Get
                Return ColumnNames.Insumo_Tmp
            End Get
        End Property

        Public ReadOnly Property NumPedido_Tmp() As String
            Get
                Return ColumnNames.NumPedido_Tmp
            End Get
        End Property

        Public ReadOnly Property ItemPed_Tmp() As String
            Get
                Return ColumnNames.ItemPed_Tmp
            End Get
        End Property

        Public ReadOnly Property Qtde_Tmp() As String
            Get
                Return ColumnNames.Qtde_Tmp
            End Get
        End Property

    End Class

#End Region

#Region "Properties"

    ''' <summary>
    ''' The constants equal the SQL column names and are passed to IsColumnNull, SetColumnNull,
    ''' GetField and the clause builders. The same names are also typed as separate literals in
    ''' GetPrimaryKeyFields and in the ContainsKey checks of TearOffJoinParameter, so a rename has
    ''' to touch all three places.
    ''' </summary>
    <ComVisible(false)>
    Public Class ColumnNames

        Public Const Empresa_Tmp As string = "Empresa_Tmp"

        Public Const Obra_Tmp As string = "Obra_Tmp"

        Public Const Item_Tmp As string = "Item_Tmp"

        Public Const Mes_Tmp As string = "Mes_Tmp"

        Public Const Comp_Tmp As string = "Comp_Tmp"

        Public Const Prod_Tmp As string = "Prod_Tmp"

        Public Const Contrato_Tmp As string = "Contrato_Tmp"

        Public Const InsumoPl_Tmp As string = "InsumoPl_Tmp"

        Public Const Insumo_Tmp As string = "Insumo_Tmp"

        Public Const NumPedido_Tmp As string = "NumPedido_Tmp"

        Public Const ItemPed_Tmp As string = "ItemPed_Tmp"

        Public Const Qtde_Tmp As string = "Qtde_Tmp"

    End Class

    ''' <summary>
    ''' Every read calls CriaADODBAParameter again and returns its result; nothing is stored here.
    ''' Each parameter name is @ followed by the column name. GetInsertCommand and AddJoinCondition
    ''' strip the @ to get the column back, so each name must stay equal to @ plus its column. The
    ''' VarChar entries pass a nonzero third argument (5, 50 or 10), and the fixed-width entries
    ''' pass 0.
    ''' </summary>
    <ComVisible(false)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_Tmp As Parameter
            Get
                ' SmallInt pairs with the Short typed property and the Short argument of
                ' LoadByPrimaryKey. ItemPed_Tmp follows the same pairing.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Tmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Tmp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_Tmp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Mes_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Mes_Tmp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Comp_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_Tmp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_Tmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Tmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InsumoPl_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPl_Tmp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Insumo_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Insumo_Tmp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumPedido_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_Tmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemPed_Tmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_Tmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_Tmp As Parameter
            Get
                ' This is the only entry that uses an ADO DataTypeEnum value and a fourth argument
                ' of type Short; every other entry passes a SqlDbType and three arguments. It
                ' pairs with the Double typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Tmp", DataTypeEnum.adDouble, 30, 18S)
            End Get
        End Property

    End Class
#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of the column. A database null reads as String.Empty. On write, both
    ''' String.Empty and Nothing store a null, because VB's = operator treats Nothing as an empty
    ''' string. Any other text goes through SetShortAsString and the typed Empresa_Tmp setter. So
    ''' writing an empty string and reading it back gives an empty string, not "0".
    ''' </summary>
    Public Overridable Property s_Empresa_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_Tmp, ColumnNames.Empresa_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_Tmp)
            Else
                Me.Empresa_Tmp = MyBase.SetShortAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' For a String column, an empty string cannot be stored through this property; it becomes a
    ''' null. The typed Obra_Tmp setter, by contrast, passes its value on as given.
    ''' </summary>
    Public Overridable Property s_Obra_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_Tmp, ColumnNames.Obra_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_Tmp)
            Else
                Me.Obra_Tmp = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Item_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Item_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_Tmp, ColumnNames.Item_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Item_Tmp)
            Else
                Me.Item_Tmp = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Dates go through the base helpers GetDateTimeAsString and SetDateTimeAsString, so the text
    ''' form read here is the one those helpers produce and accept.
    ''' </summary>
    Public Overridable Property s_Mes_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Mes_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_Tmp, ColumnNames.Mes_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Mes_Tmp)
            Else
                Me.Mes_Tmp = MyBase.SetDateTimeAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Comp_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Comp_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_Tmp, ColumnNames.Comp_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Comp_Tmp)
            Else
                Me.Comp_Tmp = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Prod_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Prod_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_Tmp, ColumnNames.Prod_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Prod_Tmp)
            Else
                Me.Prod_Tmp = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Contrato_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Contrato_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_Tmp, ColumnNames.Contrato_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Contrato_Tmp)
            Else
                Me.Contrato_Tmp = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_InsumoPl_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.InsumoPl_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPl_Tmp, ColumnNames.InsumoPl_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.InsumoPl_Tmp)
            Else
                Me.InsumoPl_Tmp = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_Insumo_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Insumo_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Insumo_Tmp, ColumnNames.Insumo_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Insumo_Tmp)
            Else
                Me.Insumo_Tmp = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_NumPedido_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPedido_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPedido_Tmp, ColumnNames.NumPedido_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumPedido_Tmp)
            Else
                Me.NumPedido_Tmp = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ItemPed_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.ItemPed_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.ItemPed_Tmp, ColumnNames.ItemPed_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ItemPed_Tmp)
            Else
                Me.ItemPed_Tmp = MyBase.SetShortAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Text for the one non-key column goes through the Double helpers. An empty string stores a
    ''' null rather than 0.
    ''' </summary>
    Public Overridable Property s_Qtde_Tmp As String
        Get
            If Me.IsColumnNull(ColumnNames.Qtde_Tmp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_Tmp, ColumnNames.Qtde_Tmp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Qtde_Tmp)
            Else
                Me.Qtde_Tmp = MyBase.SetDoubleAsString(value)
            End If

        End Set
    End Property


#End Region

#Region "SqlClauses"


#Region "Joins"

    ''' <summary>
    ''' The proxy is created on first read and handed to Query.SetJoins that one time. Later reads
    ''' return the same proxy, so joins added through it stay registered with the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' A thin wrapper over one JoinParameter. JoinsProxy builds a new JoinClause on every indexer
    ''' read, so the cached fields here last only as long as the caller keeps that instance. The
    ''' conditions themselves live in the JoinParameter, where the ContainsKey checks find them
    ''' again.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinClause
        Private _joinparameter As JoinParameter

        Private _Empresa_Tmp_J As JoinCondition = nothing
        Private _Obra_Tmp_J As JoinCondition = nothing
        Private _Item_Tmp_J As JoinCondition = nothing
        Private _Mes_Tmp_J As JoinCondition = nothing
        Private _Comp_Tmp_J As JoinCondition = nothing
        Private _Prod_Tmp_J As JoinCondition = nothing
        Private _Contrato_Tmp_J As JoinCondition = nothing
        Private _InsumoPl_Tmp_J As JoinCondition = nothing
        Private _Insumo_Tmp_J As JoinCondition = nothing
        Private _NumPedido_Tmp_J As JoinCondition = nothing
        Private _ItemPed_Tmp_J As JoinCondition = nothing
        Private _Qtde_Tmp_J As JoinCondition = nothing


        Public Sub New (ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause, around the same JoinParameter this wrapper holds.
        ''' </summary>
        Public ReadOnly Property TearOff As  TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the name straight to the JoinParameter as a result column taken from the joined
        ''' table. ClearResultColumn empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the conditions on the shared JoinParameter. Properties already read through
        ''' this wrapper have their cached fields set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_Tmp_J = Nothing
            _Obra_Tmp_J = Nothing
            _Item_Tmp_J = Nothing
            _Mes_Tmp_J = Nothing
            _Comp_Tmp_J = Nothing
            _Prod_Tmp_J = Nothing
            _Contrato_Tmp_J = Nothing
            _InsumoPl_Tmp_J = Nothing
            _Insumo_Tmp_J = Nothing
            _NumPedido_Tmp_J = Nothing
            _ItemPed_Tmp_J = Nothing
            _Qtde_Tmp_J = Nothing
        End Sub
        ''' <summary>
        ''' Builds the key text from the parameter name with its @ removed. With no FromJoinClause,
        ''' Parameters.Obra_Tmp gives Obra_Tmp. With a FromJoinClause whose JoinedAlias is P, it
        ''' gives [P].[Obra_Tmp]. If a condition already exists under that key, it is returned as it
        ''' stands and the Operand argument is not applied, so each key holds one condition.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, _
                                    Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
                                   ) As JoinCondition
            Dim param As string
            If FromJoinClause Is Nothing Then
                param = ColumnParameter.Name.Replace("@","")
            Else
                param = "["+FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(param) Then
                Return _joinparameter.JoinConditions(param)
            End If

            ' Built with the given operand, or Equal by default. It passes Nothing as the last
            ' argument, where the tear-off conditions pass the table name ItemPedSiTemp.
            Dim compareParameter As JoinCondition = New JoinCondition(param, ColumnParameter, "", Operand, False, Nothing, Nothing)

            _joinparameter.AddJoinCondition(compareParameter)

            Return compareParameter
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. On the first read it asks the tear-off, which reuses an
        ''' existing condition on the column if the JoinParameter already has one.
        ''' </summary>
        Public ReadOnly Property Empresa_Tmp() As JoinCondition
            Get
                If _Empresa_Tmp_J Is Nothing Then
                    _Empresa_Tmp_J = TearOff.Empresa_Tmp
                End If
                Return _Empresa_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Obra_Tmp() As JoinCondition
            Get
                If _Obra_Tmp_J Is Nothing Then
                    _Obra_Tmp_J = TearOff.Obra_Tmp
                End If
                Return _Obra_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Item_Tmp() As JoinCondition
            Get
                If _Item_Tmp_J Is Nothing Then
                    _Item_Tmp_J = TearOff.Item_Tmp
                End If
                Return _Item_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Mes_Tmp() As JoinCondition
            Get
                If _Mes_Tmp_J Is Nothing Then
                    _Mes_Tmp_J = TearOff.Mes_Tmp
                End If
                Return _Mes_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Comp_Tmp() As JoinCondition
            Get
                If _Comp_Tmp_J Is Nothing Then
                    _Comp_Tmp_J = TearOff.Comp_Tmp
                End If
                Return _Comp_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Prod_Tmp() As JoinCondition
            Get
                If _Prod_Tmp_J Is Nothing Then
                    _Prod_Tmp_J = TearOff.Prod_Tmp
                End If
                Return _Prod_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Contrato_Tmp() As JoinCondition
            Get
                If _Contrato_Tmp_J Is Nothing Then
                    _Contrato_Tmp_J = TearOff.Contrato_Tmp
                End If
                Return _Contrato_Tmp_J
            End Get
        End Property

        Public ReadOnly Property InsumoPl_Tmp() As JoinCondition
            Get
                If _InsumoPl_Tmp_J Is Nothing Then
                    _InsumoPl_Tmp_J = TearOff.InsumoPl_Tmp
                End If
                Return _InsumoPl_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Insumo_Tmp() As JoinCondition
            Get
                If _Insumo_Tmp_J Is Nothing Then
                    _Insumo_Tmp_J = TearOff.Insumo_Tmp
                End If
                Return _Insumo_Tmp_J
            End Get
        End Property

        Public ReadOnly Property NumPedido_Tmp() As JoinCondition
            Get
                If _NumPedido_Tmp_J Is Nothing Then
                    _NumPedido_Tmp_J = TearOff.NumPedido_Tmp
                End If
                Return _NumPedido_Tmp_J
            End Get
        End Property

        Public ReadOnly Property ItemPed_Tmp() As JoinCondition
            Get
                If _ItemPed_Tmp_J Is Nothing Then
                    _ItemPed_Tmp_J = TearOff.ItemPed_Tmp
                End If
                Return _ItemPed_Tmp_J
            End Get
        End Property

        Public ReadOnly Property Qtde_Tmp() As JoinCondition
            Get
                If _Qtde_Tmp_J Is Nothing Then
                    _Qtde_Tmp_J = TearOff.Qtde_Tmp
                End If
                Return _Qtde_Tmp_J
            End Get
        End Property



        ''' <summary>
        ''' Each property first looks for a condition under the bare column name and returns it if
        ''' present. Otherwise it adds an Equal condition tagged with the ItemPedSiTemp table name.
        ''' AddJoinCondition with no FromJoinClause checks the same key text, so both routes return
        ''' the same condition for a column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Empresa_Tmp") Then
                        Return _clause.JoinConditions("Empresa_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Empresa_Tmp, Parameters.Empresa_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Obra_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Obra_Tmp") Then
                        Return _clause.JoinConditions("Obra_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Obra_Tmp, Parameters.Obra_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Item_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Item_Tmp") Then
                        Return _clause.JoinConditions("Item_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Item_Tmp, Parameters.Item_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Mes_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Mes_Tmp") Then
                        Return _clause.JoinConditions("Mes_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Mes_Tmp, Parameters.Mes_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Comp_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Comp_Tmp") Then
                        Return _clause.JoinConditions("Comp_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Comp_Tmp, Parameters.Comp_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Prod_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Prod_Tmp") Then
                        Return _clause.JoinConditions("Prod_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Prod_Tmp, Parameters.Prod_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Contrato_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Contrato_Tmp") Then
                        Return _clause.JoinConditions("Contrato_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Contrato_Tmp, Parameters.Contrato_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property InsumoPl_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("InsumoPl_Tmp") Then
                        Return _clause.JoinConditions("InsumoPl_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.InsumoPl_Tmp, Parameters.InsumoPl_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Insumo_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Insumo_Tmp") Then
                        Return _clause.JoinConditions("Insumo_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Insumo_Tmp, Parameters.Insumo_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property NumPedido_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("NumPedido_Tmp") Then
                        Return _clause.JoinConditions("NumPedido_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.NumPedido_Tmp, Parameters.NumPedido_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property ItemPed_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("ItemPed_Tmp") Then
                        Return _clause.JoinConditions("ItemPed_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.ItemPed_Tmp, Parameters.ItemPed_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Public ReadOnly Property Qtde_Tmp() As JoinCondition
                Get
                    if _clause.JoinConditions.ContainsKey("Qtde_Tmp") Then
                        Return _clause.JoinConditions("Qtde_Tmp")
                    End If
                    Dim compareParam As JoinCondition = New JoinCondition(ColumnNames.Qtde_Tmp, Parameters.Qtde_Tmp, "", WhereParameter.Operand.Equal, False, Nothing, "ItemPedSiTemp")
                    _clause.AddJoinCondition(compareParam)
                    Return compareParam
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Shadows the base indexer so callers get a JoinClause. A known alias yields a new wrapper
    ''' over the stored JoinParameter on every read. An unknown alias yields Nothing rather than an
    ''' error, so callers have to test the result before using it.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing
#End Region

#End Region

#Region "Generate Insert Command"

    ''' <summary>
    ''' The column list and the placeholders come from the same parameter loop, so they always match
    ''' in count and order. With the twelve parameters from CreateParameters, the text is INSERT
    ''' INTO [ItemPedSiTemp] ([Empresa_Tmp],[Obra_Tmp],...,[Qtde_Tmp]) VALUES (?,?,...) with twelve
    ''' ? marks. Those marks are positional, so values bind in parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = new Command()
        Dim sql As New StringBuilder()
        Dim sqlValues As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Each column name is the parameter name with @ removed, bracketed and followed by a
        ' comma. A matching ?, is added to the values list.
        For Each p As Parameter In cmd.Parameters

            sql.Append("[")
            sql.Append(p.Name.Replace("@", ""))
            sql.Append("],")

            sqlValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. An empty collection
        ' would make that length -1, but CreateParameters always appends twelve parameters, so
        ' both lists are never empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd

    End Function

#End Region

#Region "Generate Update Command"

    ''' <summary>
    ''' Appends all twelve parameters, key columns included, and lets the base GetSQLUpdate write
    ''' the text from that collection in the order CreateParameters gives.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = new Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

#End Region

#Region "Generate Delete Command"

    ''' <summary>
    ''' Appends the eleven key parameters and leaves Qtde_Tmp out; this is the same set as
    ''' GetPrimaryKeyFields, but in column order. The text is the declaration block built from these
    ''' parameters, followed by DELETE FROM [ItemPedSiTemp] WHERE and the key predicate, the same
    ''' layout LoadByPrimaryKey uses for its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = new Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_Tmp)
        cmd.Parameters.Append(Parameters.Obra_Tmp)
        cmd.Parameters.Append(Parameters.Item_Tmp)
        cmd.Parameters.Append(Parameters.Mes_Tmp)
        cmd.Parameters.Append(Parameters.Comp_Tmp)
        cmd.Parameters.Append(Parameters.Prod_Tmp)
        cmd.Parameters.Append(Parameters.Contrato_Tmp)
        cmd.Parameters.Append(Parameters.InsumoPl_Tmp)
        cmd.Parameters.Append(Parameters.Insumo_Tmp)
        cmd.Parameters.Append(Parameters.NumPedido_Tmp)
        cmd.Parameters.Append(Parameters.ItemPed_Tmp)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        return cmd

    End Function

#End Region

#Region "CreateParameters"

    ''' <summary>
    ''' Appends one parameter per column, twelve in all, in ColumnNames order. Inserts and updates
    ''' both build on this list, so a column added here reaches both.
    ''' </summary>
    Private sub CreateParameters (cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_Tmp)
        cmd.Parameters.Append(Parameters.Obra_Tmp)
        cmd.Parameters.Append(Parameters.Item_Tmp)
        cmd.Parameters.Append(Parameters.Mes_Tmp)
        cmd.Parameters.Append(Parameters.Comp_Tmp)
        cmd.Parameters.Append(Parameters.Prod_Tmp)
        cmd.Parameters.Append(Parameters.Contrato_Tmp)
        cmd.Parameters.Append(Parameters.InsumoPl_Tmp)
        cmd.Parameters.Append(Parameters.Insumo_Tmp)
        cmd.Parameters.Append(Parameters.NumPedido_Tmp)
        cmd.Parameters.Append(Parameters.ItemPed_Tmp)
        cmd.Parameters.Append(Parameters.Qtde_Tmp)
    End Sub
#End Region

#Region "PrimaryKey"

    ''' <summary>
    ''' Names the eleven key columns in alphabetical order; Qtde_Tmp is the only column left out.
    ''' LoadByPrimaryKey, ValidaDELETE and Delete take their key arguments in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Comp_Tmp", "Contrato_Tmp", "Empresa_Tmp", "InsumoPl_Tmp", "Insumo_Tmp", "ItemPed_Tmp", "Item_Tmp", "Mes_Tmp", "NumPedido_Tmp", "Obra_Tmp", "Prod_Tmp"}
    End Function

#End Region

#Region "Indexer"
    ''' <summary>
    ''' Positions the current row by walking from the start. An Index of zero or below stays on
    ''' the first row. An Index at or past RowCount moves to the last row. For example, with
    ''' five rows an Index of 2 rewinds and steps twice, landing on the third row. An Index of 9
    ''' steps four times and leaves the last row current. Each call costs up to RowCount moves,
    ''' so visiting every row this way takes quadratic time.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' With no rows loaded, RowCount is 0, so any Index takes this branch. Rewind runs, and the
        ' loop from 0 To -2 does no steps.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To  MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If
        If Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i As Integer = 0 To  Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "DTO"

    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. It runs the not-null check,
    ''' and the bare Throw rethrows the same exception with its stack trace kept.
    ''' </summary>
    Private Sub ValidaDados (objItemPedSiTempInfo As ItemPedSiTempInfo)

        Try
            ' Verifica se existem campos obrigatórios não preenchidos
            ValidaDadosNotNull(objItemPedSiTempInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE (Comp_Tmp As string, Contrato_Tmp As Integer, Empresa_Tmp As Short, InsumoPl_Tmp As string, Insumo_Tmp As string, ItemPed_Tmp As Short, Item_Tmp As string, Mes_Tmp As DateTime, NumPedido_Tmp As Integer, Obra_Tmp As string, Prod_Tmp As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing field before failing, so one exception lists them all. With Obra_Tmp
    ''' and Comp_Tmp both Nothing, erro becomes "Obra_Tmp,Comp_Tmp," with a trailing comma. Only the
    ''' five String fields and Mes_Tmp are checked. The Short, Integer and Double fields are value
    ''' types that are never Nothing, so a zero passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull (objItemPedSiTempInfo As ItemPedSiTempInfo)

        Dim erro as String = ""

        Try

            ' Only Nothing counts as missing; an empty string passes this check.
            If objItemPedSiTempInfo.Obra_Tmp Is Nothing Then
                erro += "Obra_Tmp,"
            End If

            If objItemPedSiTempInfo.Item_Tmp Is Nothing Then
                erro += "Item_Tmp,"
            End If

            ' The time-only literal converts to midnight on 1 January of year 1, which is the
            ' value a DateTime has when it was never assigned. So an unset Mes_Tmp is reported as
            ' missing, and any real date passes.
            If objItemPedSiTempInfo.Mes_Tmp = CDate("#12:00:00 AM#") Then
                erro += "Mes_Tmp,"
            End If

            If objItemPedSiTempInfo.Comp_Tmp Is Nothing Then
                erro += "Comp_Tmp,"
            End If

            If objItemPedSiTempInfo.InsumoPl_Tmp Is Nothing Then
                erro += "InsumoPl_Tmp,"
            End If

            If objItemPedSiTempInfo.Insumo_Tmp Is Nothing Then
                erro += "Insumo_Tmp,"
            End If

            ' The exception receives an empty first argument and the comma-separated list of field
            ' names as its second.
            If erro <> "" Then
                Throw New ExceptionValoresInvalidos("", erro)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before any row is touched, so invalid input leaves the loaded rows as they
    ''' were. With rows loaded, FindByPrimaryKey moves the cursor to a row with the same key. If one
    ''' is found, no row is added and the assignments below overwrite it, so two calls with one key
    ''' leave one row holding the second call's values. With no match, or nothing loaded, a new row
    ''' is added first.
    ''' </summary>
    Public Overloads Sub AddNew (objItemPedSiTempInfo As ItemPedSiTempInfo)

        Try
            ValidaDados(objItemPedSiTempInfo)


            ' Verifica se tem registro no banco,
            If (Me.RowCount <> 0) Then
                ' E procurar pela chave primária
                MyBase.FindByPrimaryKey(objItemPedSiTempInfo)
                ' Se não achou (EOF) adiciona
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Every column is assigned, Qtde_Tmp included, whether the current row is new or was
            ' found by key.
            Me.Empresa_Tmp = objItemPedSiTempInfo.Empresa_Tmp
            Me.Obra_Tmp = objItemPedSiTempInfo.Obra_Tmp
            Me.Item_Tmp = objItemPedSiTempInfo.Item_Tmp
            Me.Mes_Tmp = objItemPedSiTempInfo.Mes_Tmp
            Me.Comp_Tmp = objItemPedSiTempInfo.Comp_Tmp
            Me.Prod_Tmp = objItemPedSiTempInfo.Prod_Tmp
            Me.Contrato_Tmp = objItemPedSiTempInfo.Contrato_Tmp
            Me.InsumoPl_Tmp = objItemPedSiTempInfo.InsumoPl_Tmp
            Me.Insumo_Tmp = objItemPedSiTempInfo.Insumo_Tmp
            Me.NumPedido_Tmp = objItemPedSiTempInfo.NumPedido_Tmp
            Me.ItemPed_Tmp = objItemPedSiTempInfo.ItemPed_Tmp
            Me.Qtde_Tmp = objItemPedSiTempInfo.Qtde_Tmp

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' DirectCast compiles only because ItemPedSiTempInfo is related to Info by inheritance or
    ''' interface. The base Insert receives the object only after validation has passed.
    ''' </summary>
    Public Overloads Sub Insert (objItemPedSiTempInfo As ItemPedSiTempInfo)

        Try
            ValidaDados(objItemPedSiTempInfo)
            MyBase.Insert(DirectCast(objItemPedSiTempInfo, Info))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same validation as Insert, so an update with a String field left as Nothing or an
    ''' unset Mes_Tmp fails before reaching the base Alter.
    ''' </summary>
    Public Overloads Sub Alter (objItemPedSiTempInfo As ItemPedSiTempInfo)

        Try
            ValidaDados(objItemPedSiTempInfo)
            MyBase.Alter(DirectCast(objItemPedSiTempInfo, Info))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object from the eleven key values and hands it to Delete(info); Qtde_Tmp is
    ''' never set and stays at 0. ValidaDados is not called on this path, so a Nothing string goes
    ''' through as it is.
    ''' </summary>
    Public Overloads Sub Delete (Comp_Tmp As string, Contrato_Tmp As Integer, Empresa_Tmp As Short, InsumoPl_Tmp As string, Insumo_Tmp As string, ItemPed_Tmp As Short, Item_Tmp As string, Mes_Tmp As DateTime, NumPedido_Tmp As Integer, Obra_Tmp As string, Prod_Tmp As Integer)

        Try
            ValidaDELETE(Comp_Tmp, Contrato_Tmp, Empresa_Tmp, InsumoPl_Tmp, Insumo_Tmp, ItemPed_Tmp, Item_Tmp, Mes_Tmp, NumPedido_Tmp, Obra_Tmp, Prod_Tmp)

            Dim objItemPedSiTempInfo As New ItemPedSiTempInfo()
            objItemPedSiTempInfo.Empresa_Tmp = Empresa_Tmp
            objItemPedSiTempInfo.Obra_Tmp = Obra_Tmp
            objItemPedSiTempInfo.Item_Tmp = Item_Tmp
            objItemPedSiTempInfo.Mes_Tmp = Mes_Tmp
            objItemPedSiTempInfo.Comp_Tmp = Comp_Tmp
            objItemPedSiTempInfo.Prod_Tmp = Prod_Tmp
            objItemPedSiTempInfo.Contrato_Tmp = Contrato_Tmp
            objItemPedSiTempInfo.InsumoPl_Tmp = InsumoPl_Tmp
            objItemPedSiTempInfo.Insumo_Tmp = Insumo_Tmp
            objItemPedSiTempInfo.NumPedido_Tmp = NumPedido_Tmp
            objItemPedSiTempInfo.ItemPed_Tmp = ItemPed_Tmp

            Delete(objItemPedSiTempInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete (objItemPedSiTempInfo As ItemPedSiTempInfo)

        Dim objItemPedSiTemp As New ItemPedSiTemp()

        Try

            ValidaDELETE(objItemPedSiTempInfo.Comp_Tmp, objItemPedSiTempInfo.Contrato_Tmp, objItemPedSiTempInfo.Empresa_Tmp, _
                         objItemPedSiTempInfo.InsumoPl_Tmp, objItemPedSiTempInfo.Insumo_Tmp, objItemPedSiTempInfo.ItemPed_Tmp, _
                         objItemPedSiTempInfo.Item_Tmp, objItemPedSiTempInfo.Mes_Tmp, objItemPedSiTempInfo.NumPedido_Tmp, _
                         objItemPedSiTempInfo.Obra_Tmp, objItemPedSiTempInfo.Prod_Tmp)

            ' The base Delete runs first. The loaded row is removed below only after that call
            ' returns without an exception, so a failure there leaves the in-memory set unchanged.
            MyBase.Delete(DirectCast(objItemPedSiTempInfo, Info))

            ' The local removal happens only when rows are loaded, and it runs between saving and
            ' restoring the cursor and filter, because FindByPrimaryKey moves the cursor. If no
            ' row matches, EOF is true, nothing is deleted, and the position is still restored.
            If (Me.RowCount <> 0) Then
                'Salva a posição
                MyBase.ArmazenarPosicaoEFiltro()

                ' Procura e deleta
                Dim objItemPedSiTempInfoKey As New ItemPedSiTempInfo()

                ' A separate key object is filled with the eleven key columns, leaving Qtde_Tmp at
                ' its default. It is used only for the search.
                objItemPedSiTempInfoKey.Empresa_Tmp = objItemPedSiTempInfo.Empresa_Tmp
                objItemPedSiTempInfoKey.Obra_Tmp = objItemPedSiTempInfo.Obra_Tmp
                objItemPedSiTempInfoKey.Item_Tmp = objItemPedSiTempInfo.Item_Tmp
                objItemPedSiTempInfoKey.Mes_Tmp = objItemPedSiTempInfo.Mes_Tmp
                objItemPedSiTempInfoKey.Comp_Tmp = objItemPedSiTempInfo.Comp_Tmp
                objItemPedSiTempInfoKey.Prod_Tmp = objItemPedSiTempInfo.Prod_Tmp
                objItemPedSiTempInfoKey.Contrato_Tmp = objItemPedSiTempInfo.Contrato_Tmp
                objItemPedSiTempInfoKey.InsumoPl_Tmp = objItemPedSiTempInfo.InsumoPl_Tmp
                objItemPedSiTempInfoKey.Insumo_Tmp = objItemPedSiTempInfo.Insumo_Tmp
                objItemPedSiTempInfoKey.NumPedido_Tmp = objItemPedSiTempInfo.NumPedido_Tmp
                objItemPedSiTempInfoKey.ItemPed_Tmp = objItemPedSiTempInfo.ItemPed_Tmp

                MyBase.FindByPrimaryKey(objItemPedSiTempInfoKey)

                If Not (Me.DefaultView.EOF) Then
                    ' DefaultView is cast to an ADO Recordset so that only the current row is
                    ' deleted. AcceptChanges is then called for that same current row.
                    DirectCast(Me.DefaultView, Recordset).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where EOF or BOF is
    ''' true, it yields an info object with every field at its default. That means Nothing text,
    ''' zero numbers and an unset DateTime, which ValidaDadosNotNull would reject.
    ''' </summary>
    Public Function GetInfoData () As ItemPedSiTempInfo

        Dim objItemPedSiTempInfo As New ItemPedSiTempInfo()

        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objItemPedSiTempInfo.Empresa_Tmp = Me.Empresa_Tmp
            objItemPedSiTempInfo.Obra_Tmp = Me.Obra_Tmp
            objItemPedSiTempInfo.Item_Tmp = Me.Item_Tmp
            objItemPedSiTempInfo.Mes_Tmp = Me.Mes_Tmp
            objItemPedSiTempInfo.Comp_Tmp = Me.Comp_Tmp
            objItemPedSiTempInfo.Prod_Tmp = Me.Prod_Tmp
            objItemPedSiTempInfo.Contrato_Tmp = Me.Contrato_Tmp
            objItemPedSiTempInfo.InsumoPl_Tmp = Me.InsumoPl_Tmp
            objItemPedSiTempInfo.Insumo_Tmp = Me.Insumo_Tmp
            objItemPedSiTempInfo.NumPedido_Tmp = Me.NumPedido_Tmp
            objItemPedSiTempInfo.ItemPed_Tmp = Me.ItemPed_Tmp
            objItemPedSiTempInfo.Qtde_Tmp = Me.Qtde_Tmp
        End If

        Return objItemPedSiTempInfo

    End Function

#End Region

    ''' <summary>
    ''' Cache behind ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private xw As ItemPedSiTempColumnNames

    ''' <summary>
    ''' One MyFields per entity, created with the entity. Every typed and string property passes its
    ''' slot from here to GetField, together with the column name.
    ''' </summary>
    Private fields as MyFields = new MyFields()

    ''' <summary>
    ''' A plain holder with one Field slot per column and no logic. Every slot starts as Nothing.
    ''' </summary>
    Private class MyFields

        Public Property Empresa_Tmp() As Field
            Get
                Return _Empresa_Tmp
            End Get

            Set(Value As Field)
                _Empresa_Tmp = Value
            End Set
        End Property

        Public Property Obra_Tmp() As Field
            Get
                Return _Obra_Tmp
            End Get

            Set(Value As Field)
                _Obra_Tmp = Value
            End Set
        End Property

        Public Property Item_Tmp() As Field
            Get
                Return _Item_Tmp
            End Get

            Set(Value As Field)
                _Item_Tmp = Value
            End Set
        End Property

        Public Property Mes_Tmp() As Field
            Get
                Return _Mes_Tmp
            End Get

            Set(Value As Field)
                _Mes_Tmp = Value
            End Set
        End Property

        Public Property Comp_Tmp() As Field
            Get
                Return _Comp_Tmp
            End Get

            Set(Value As Field)
                _Comp_Tmp = Value
            End Set
        End Property

        Public Property Prod_Tmp() As Field
            Get
                Return _Prod_Tmp
            End Get

            Set(Value As Field)
                _Prod_Tmp = Value
            End Set
        End Property

        Public Property Contrato_Tmp() As Field
            Get
                Return _Contrato_Tmp
            End Get

            Set(Value As Field)
                _Contrato_Tmp = Value
            End Set
        End Property

        Public Property InsumoPl_Tmp() As Field
            Get
                Return _InsumoPl_Tmp
            End Get

            Set(Value As Field)
                _InsumoPl_Tmp = Value
            End Set
        End Property

        Public Property Insumo_Tmp() As Field
            Get
                Return _Insumo_Tmp
            End Get

            Set(Value As Field)
                _Insumo_Tmp = Value
            End Set
        End Property

        Public Property NumPedido_Tmp() As Field
            Get
                Return _NumPedido_Tmp
            End Get

            Set(Value As Field)
                _NumPedido_Tmp = Value
            End Set
        End Property

        Public Property ItemPed_Tmp() As Field
            Get
                Return _ItemPed_Tmp
            End Get

            Set(Value As Field)
                _ItemPed_Tmp = Value
            End Set
        End Property

        Public Property Qtde_Tmp() As Field
            Get
                Return _Qtde_Tmp
            End Get

            Set(Value As Field)
                _Qtde_Tmp = Value
            End Set
        End Property

        Private _Empresa_Tmp As Field
        Private _Obra_Tmp As Field
        Private _Item_Tmp As Field
        Private _Mes_Tmp As Field
        Private _Comp_Tmp As Field
        Private _Prod_Tmp As Field
        Private _Contrato_Tmp As Field
        Private _InsumoPl_Tmp As Field
        Private _Insumo_Tmp As Field
        Private _NumPedido_Tmp As Field
        Private _ItemPed_Tmp As Field
        Private _Qtde_Tmp As Field
    End Class

    ''' <summary>
    ''' The typed accessors read and write the current row through GetShort and SetShort and their
    ''' Integer, String, DateTime and Double counterparts. The .NET type of each must match its
    ''' Parameters shape: Short with SmallInt, Integer with Int, String with VarChar, DateTime with
    ''' DateTime and Double with adDouble.
    ''' </summary>
    Public Overridable Property Empresa_Tmp() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.Empresa_Tmp, ColumnNames.Empresa_Tmp))
        End Get

        Set(Value As Short)
            Me.SetShort(Me.GetField(Me.fields.Empresa_Tmp, ColumnNames.Empresa_Tmp), Value)
        End Set
    End Property

    Public Overridable Property Obra_Tmp() As string
        Get
            Return Me.GetString(Me.GetField(Me.fields.Obra_Tmp, ColumnNames.Obra_Tmp))
        End Get

        Set(Value As string)
            Me.SetString(Me.GetField(Me.fields.Obra_Tmp, ColumnNames.Obra_Tmp), Value)
        End Set
    End Property

    Public Overridable Property Item_Tmp() As string
        Get
            Return Me.GetString(Me.GetField(Me.fields.Item_Tmp, ColumnNames.Item_Tmp))
        End Get

        Set(Value As string)
            Me.SetString(Me.GetField(Me.fields.Item_Tmp, ColumnNames.Item_Tmp), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime left unassigned on an info object is rejected by ValidaDadosNotNull, so a real
    ''' date has to be set before AddNew, Insert or Alter.
    ''' </summary>
    Public Overridable Property Mes_Tmp() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(Me.fields.Mes_Tmp, ColumnNames.Mes_Tmp))
        End Get

        Set(Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.Mes_Tmp, ColumnNames.Mes_Tmp), Value)
        End Set
    End Property

    Public Overridable Property Comp_Tmp() As string
        Get
            Return Me.GetString(Me.GetField(Me.fields.Comp_Tmp, ColumnNames.Comp_Tmp))
        End Get

        Set(Value As string)
            Me.SetString(Me.GetField(Me.fields.Comp_Tmp, ColumnNames.Comp_Tmp), Value)
        End Set
    End Property

    Public Overridable Property Prod_Tmp() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.Prod_Tmp, ColumnNames.Prod_Tmp))
        End Get

        Set(Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.Prod_Tmp, ColumnNames.Prod_Tmp), Value)
        End Set
    End Property

    Public Overridable Property Contrato_Tmp() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.Contrato_Tmp, ColumnNames.Contrato_Tmp))
        End Get

        Set(Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.Contrato_Tmp, ColumnNames.Contrato_Tmp), Value)
        End Set
    End Property

    Public Overridable Property InsumoPl_Tmp() As string
        Get
            Return Me.GetString(Me.GetField(Me.fields.InsumoPl_Tmp, ColumnNames.InsumoPl_Tmp))
        End Get

        Set(Value As string)
            Me.SetString(Me.GetField(Me.fields.InsumoPl_Tmp, ColumnNames.InsumoPl_Tmp), Value)
        End Set
    End Property

    Public Overridable Property Insumo_Tmp() As string
        Get
            Return Me.GetString(Me.GetField(Me.fields.Insumo_Tmp, ColumnNames.Insumo_Tmp))
        End Get

        Set(Value As string)
            Me.SetString(Me.GetField(Me.fields.Insumo_Tmp, ColumnNames.Insumo_Tmp), Value)
        End Set
    End Property

    Public Overridable Property NumPedido_Tmp() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumPedido_Tmp, ColumnNames.NumPedido_Tmp))
        End Get

        Set(Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.NumPedido_Tmp, ColumnNames.NumPedido_Tmp), Value)
        End Set
    End Property

    Public Overridable Property ItemPed_Tmp() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.ItemPed_Tmp, ColumnNames.ItemPed_Tmp))
        End Get

        Set(Value As Short)
            Me.SetShort(Me.GetField(Me.fields.ItemPed_Tmp, ColumnNames.ItemPed_Tmp), Value)
        End Set
    End Property

    ''' <summary>
    ''' The one non-key column. AddNew copies it onto a row found by key, so calling AddNew with an
    ''' existing key replaces the loaded value.
    ''' </summary>
    Public Overridable Property Qtde_Tmp() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.Qtde_Tmp, ColumnNames.Qtde_Tmp))
        End Get

        Set(Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.Qtde_Tmp, ColumnNames.Qtde_Tmp), Value)
        End Set
    End Property

End Class
