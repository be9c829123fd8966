' Maps the PlanServ table onto a recordset-backed entity built on SqlClientEntity. The constructor
' fixes QuerySource, the load methods fill the recordset with plain or key-filtered SELECTs, and
' the typed and string properties read and write columns of the current row. The nested Parameters
' class defines each column's ADODB parameter name, type and size, and it feeds key loading, the
' where, aggregate and join builders, and the insert, update and delete commands. Where, Aggregate
' and Joins are created lazily and register their conditions in the base Query object as their
' properties are read. AddNew, Insert and Alter validate a PlanServInfo first, and AddNew and
' Delete also keep the loaded rows in step by locating the row with the same key.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.EXP
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so it is only instantiated through a derived class; each SQL string built
''' in this class names the table through QuerySource.
''' </summary>
Public MustInherit Class _PlanServ
    Inherits SqlClientEntity

    Public Sub New()

        ' This must be set before any load or command. LoadAll, LoadByPrimaryKey, GetInsertCommand
        ' and GetDeleteCommand put this value into their SQL, and the where builder passes it when
        ' registering conditions. The join tear-off uses the literal "PlanServ" instead, so
        ' changing only this value would leave the join conditions naming the old table.
        Me.QuerySource = "PlanServ"

    End Sub

    ''' <summary>
    ''' Overridden only to forward to the base; the overload taking a PlanServInfo below also calls
    ''' MyBase.AddNew and then fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Reads every row and column of the table into the recordset; the parameter list is Nothing
    ''' because the statement has no placeholders. The Boolean result comes straight from
    ''' LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros)

    End Function

    ' Loads a single row via the primary key
    Public Overridable Function LoadByPrimaryKey(Contrato_pls As Integer, Empresa_pls As Short, Item_pls As String, Mes_pls As DateTime, Obra_pls As String, Prod_pls As Integer, Serv_pls As String) As Boolean

        ' Parameter keys are read from the Parameters properties, which call the factory on each
        ' access, and the value stored with each is the matching argument. The keys are added in
        ' the order Empresa, Obra, Item, Mes, Serv, Prod, Contrato, not in argument order;
        ' GetDeleteCommand appends its key parameters in this same order.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""

        listaParametros.Add(_PlanServ.Parameters.Empresa_pls, Empresa_pls)
        listaParametros.Add(_PlanServ.Parameters.Obra_pls, Obra_pls)
        listaParametros.Add(_PlanServ.Parameters.Item_pls, Item_pls)
        listaParametros.Add(_PlanServ.Parameters.Mes_pls, Mes_pls)
        listaParametros.Add(_PlanServ.Parameters.Serv_pls, Serv_pls)
        listaParametros.Add(_PlanServ.Parameters.Prod_pls, Prod_pls)
        listaParametros.Add(_PlanServ.Parameters.Contrato_pls, Contrato_pls)
        Dim sqlSEL As String
        ' The declaration text built from the parameter list is placed ahead of the SELECT, so the
        ' whole batch is one string passed to LoadFromSql.
        sqlSEL = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' whereSql is still empty when this line runs, so the text ends at WHERE; the key
        ' condition is appended only in the LoadFromSql call below, after GetWherePrimaryKey fills
        ' whereSql.
        sqlSEL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql

        whereSql = Me.GetWherePrimaryKey()

        ' The final text is the declarations, the SELECT up to WHERE and the key condition, joined
        ' in that order, sent with the same parameter list that produced the declarations.
        Return MyBase.LoadFromSql(sqlSEL + whereSql, listaParametros)

    End Function

    ''' <summary>
    ''' Cached instance handed out by ColumnNamesCOM; it is created on the first call and reused
    ''' after, so every COM caller of one entity gets the same object.
    ''' </summary>
    Dim aknPlanServColumnNames As PlanServColumnNames
    Public Function ColumnNamesCOM() As PlanServColumnNames
        If aknPlanServColumnNames Is Nothing Then
            aknPlanServColumnNames = New PlanServColumnNames()
        End If
        Return aknPlanServColumnNames
    End Function
#Region "ColumnNames"
    ''' <summary>
    ''' Constants naming all eleven columns. The class is hidden from COM, so COM clients reach the
    ''' same strings through PlanServColumnNames. The string literals used by GetInfoData, the s_
    ''' properties and GetPrimaryKeyFields must stay equal to these.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Empresa_pls As String = "Empresa_pls"
        Public Const Obra_pls As String = "Obra_pls"
        Public Const Item_pls As String = "Item_pls"
        Public Const Mes_pls As String = "Mes_pls"
        Public Const Serv_pls As String = "Serv_pls"
        Public Const Prod_pls As String = "Prod_pls"
        Public Const Contrato_pls As String = "Contrato_pls"
        Public Const Qdade_pls As String = "Qdade_pls"
        Public Const Dini_pls As String = "Dini_pls"
        Public Const Dfim_pls As String = "Dfim_pls"
        Public Const Anexos_pls As String = "Anexos_pls"

    End Class

    ''' <summary>
    ''' COM-exposed wrapper whose read-only properties return the ColumnNames constants one for one,
    ''' since that class is hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class PlanServColumnNames

        Public ReadOnly Property Empresa_pls As String
            Get
                Return _PlanServ.ColumnNames.Empresa_pls
            End Get
        End Property

        Public ReadOnly Property Obra_pls As String
            Get
                Return _PlanServ.ColumnNames.Obra_pls
            End Get
        End Property

        Public ReadOnly Property Item_pls As String
            Get
                Return _PlanServ.ColumnNames.Item_pls
            End Get
        End Property

        Public ReadOnly Property Mes_pls As String
            Get
                Return _PlanServ.ColumnNames.Mes_pls
            End Get
        End Property

        Public ReadOnly Property Serv_pls As String
            Get
                Return _PlanServ.ColumnNames.Serv_pls
            End Get
        End Property

        Public ReadOnly Property Prod_pls As String
            Get
                Return _PlanServ.ColumnNames.Prod_pls
            End Get
        End Property

        Public ReadOnly Property Contrato_pls As String
            Get
                Return _PlanServ.ColumnNames.Contrato_pls
            End Get
        End Property

        Public ReadOnly Property Qdade_pls As String
            Get
                Return _PlanServ.ColumnNames.Qdade_pls
            End Get
        End Property

        Public ReadOnly Property Dini_pls As String
            Get
                Return _PlanServ.ColumnNames.Dini_pls
            End Get
        End Property

        Public ReadOnly Property Dfim_pls As String
            Get
                Return _PlanServ.ColumnNames.Dfim_pls
            End Get
        End Property

        Public ReadOnly Property Anexos_pls As String
            Get
                Return _PlanServ.ColumnNames.Anexos_pls
            End Get
        End Property

    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property builds an ADODB parameter through CriaADODBAParameter with the @ name, type
    ''' and size of one column, on every read rather than from a cache. Size 0 is passed for the
    ''' fixed-width types, while the character columns carry their lengths: 5 for Obra_pls, 50 for
    ''' Item_pls and 10 for Serv_pls. The @ prefix matters because GetInsertCommand and the join
    ''' AddJoinCondition strip it to get the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_pls", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_pls", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_pls", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Mes_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Mes_pls", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_pls", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_pls", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_pls", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qdade_pls As UAUADODB.Parameter
            Get
                ' Unlike the others, Qdade_pls is typed with the ADODB DataTypeEnum value adDouble
                ' and passes two numbers, 18 and 6, through a different overload of the factory.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qdade_pls", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Dini_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dini_pls", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dfim_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dfim_pls", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_pls As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_pls", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "MyMembers"

    ''' <summary>
    ''' One holder per entity for the Field slots that the column properties pass to GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Slots for the eleven columns, one per property. Each is read only by the matching typed and
    ''' string properties of the outer class.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_pls As UAUADODB.Field
        Public Property Obra_pls As UAUADODB.Field
        Public Property Item_pls As UAUADODB.Field
        Public Property Mes_pls As UAUADODB.Field
        Public Property Serv_pls As UAUADODB.Field
        Public Property Prod_pls As UAUADODB.Field
        Public Property Contrato_pls As UAUADODB.Field
        Public Property Qdade_pls As UAUADODB.Field
        Public Property Dini_pls As UAUADODB.Field
        Public Property Dfim_pls As UAUADODB.Field
        Public Property Anexos_pls As UAUADODB.Field
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions for the entity's query one column at a time. Reading a column
    ''' property for the first time creates a WhereParameter through the tear-off and registers it.
    ''' Later reads return the cached instance, so the caller keeps working with one condition per
    ''' column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and kept for the life of the clause; WhereClauseReset does not clear it,
        ''' since the tear-off holds no per-column state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Uncached builder: every read of a property here creates a new WhereParameter with the
        ''' Equal operand and adds it to the query under QuerySource. Reading the same property
        ''' twice therefore registers two conditions on one column, which the cached properties of
        ''' WhereClause avoid.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_pls, Parameters.Empresa_pls, WhereParameter.Operand.Equal)
                    ' The condition is registered before it is returned, so it takes part in the
                    ' query even if the caller discards the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Obra_pls, Parameters.Obra_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Item_pls, Parameters.Item_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Mes_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Mes_pls, Parameters.Mes_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Serv_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Serv_pls, Parameters.Serv_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Prod_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Prod_pls, Parameters.Prod_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Contrato_pls, Parameters.Contrato_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Qdade_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Qdade_pls, Parameters.Qdade_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dini_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Dini_pls, Parameters.Dini_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dfim_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Dfim_pls, Parameters.Dfim_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Anexos_pls() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Anexos_pls, Parameters.Anexos_pls, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through the tear-off and therefore registers the condition. The
        ''' cached value is returned from then on, until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Empresa_pls() As WhereParameter
            Get
                If _Empresa_pls_W Is Nothing Then
                    _Empresa_pls_W = TearOff.Empresa_pls
                End If
                Return _Empresa_pls_W
            End Get
        End Property

        Public ReadOnly Property Obra_pls() As WhereParameter
            Get
                If _Obra_pls_W Is Nothing Then
                    _Obra_pls_W = TearOff.Obra_pls
                End If
                Return _Obra_pls_W
            End Get
        End Property

        Public ReadOnly Property Item_pls() As WhereParameter
            Get
                If _Item_pls_W Is Nothing Then
                    _Item_pls_W = TearOff.Item_pls
                End If
                Return _Item_pls_W
            End Get
        End Property

        Public ReadOnly Property Mes_pls() As WhereParameter
            Get
                If _Mes_pls_W Is Nothing Then
                    _Mes_pls_W = TearOff.Mes_pls
                End If
                Return _Mes_pls_W
            End Get
        End Property

        Public ReadOnly Property Serv_pls() As WhereParameter
            Get
                If _Serv_pls_W Is Nothing Then
                    _Serv_pls_W = TearOff.Serv_pls
                End If
                Return _Serv_pls_W
            End Get
        End Property

        Public ReadOnly Property Prod_pls() As WhereParameter
            Get
                If _Prod_pls_W Is Nothing Then
                    _Prod_pls_W = TearOff.Prod_pls
                End If
                Return _Prod_pls_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pls() As WhereParameter
            Get
                If _Contrato_pls_W Is Nothing Then
                    _Contrato_pls_W = TearOff.Contrato_pls
                End If
                Return _Contrato_pls_W
            End Get
        End Property

        Public ReadOnly Property Qdade_pls() As WhereParameter
            Get
                If _Qdade_pls_W Is Nothing Then
                    _Qdade_pls_W = TearOff.Qdade_pls
                End If
                Return _Qdade_pls_W
            End Get
        End Property

        Public ReadOnly Property Dini_pls() As WhereParameter
            Get
                If _Dini_pls_W Is Nothing Then
                    _Dini_pls_W = TearOff.Dini_pls
                End If
                Return _Dini_pls_W
            End Get
        End Property

        Public ReadOnly Property Dfim_pls() As WhereParameter
            Get
                If _Dfim_pls_W Is Nothing Then
                    _Dfim_pls_W = TearOff.Dfim_pls
                End If
                Return _Dfim_pls_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pls() As WhereParameter
            Get
                If _Anexos_pls_W Is Nothing Then
                    _Anexos_pls_W = TearOff.Anexos_pls
                End If
                Return _Anexos_pls_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches filled by the properties above. Nothing means the cached property has
        ''' not been read since the clause was created or last reset.
        ''' </summary>
        Private _Empresa_pls_W As WhereParameter = Nothing
        Private _Obra_pls_W As WhereParameter = Nothing
        Private _Item_pls_W As WhereParameter = Nothing
        Private _Mes_pls_W As WhereParameter = Nothing
        Private _Serv_pls_W As WhereParameter = Nothing
        Private _Prod_pls_W As WhereParameter = Nothing
        Private _Contrato_pls_W As WhereParameter = Nothing
        Private _Qdade_pls_W As WhereParameter = Nothing
        Private _Dini_pls_W As WhereParameter = Nothing
        Private _Dfim_pls_W As WhereParameter = Nothing
        Private _Anexos_pls_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and then flushes the query's where list. Both halves are
        ''' needed: flushing alone would leave cached objects that the query no longer holds, and
        ''' the next read of a column would return one of them without registering it again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_pls_W = Nothing
            _Obra_pls_W = Nothing
            _Item_pls_W = Nothing
            _Mes_pls_W = Nothing
            _Serv_pls_W = Nothing
            _Prod_pls_W = Nothing
            _Contrato_pls_W = Nothing
            _Qdade_pls_W = Nothing
            _Dini_pls_W = Nothing
            _Dfim_pls_W = Nothing
            _Anexos_pls_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read with this entity as owner, then reused, so the caches inside it
    ''' persist across reads of Where.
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
    ''' Mirrors WhereClause for aggregate parameters. The first read of a column property creates an
    ''' AggregateParameter through the tear-off and adds it to the query, and later reads return the
    ''' cached one. The caching fields carry a _W suffix here too.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pls() As AggregateParameter
                Get
                    ' Each read adds a new aggregate parameter with no table name argument, unlike
                    ' the where tear-off, which passes QuerySource when registering.
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pls, Parameters.Empresa_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pls, Parameters.Obra_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Item_pls, Parameters.Item_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Mes_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Mes_pls, Parameters.Mes_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Serv_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Serv_pls, Parameters.Serv_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Prod_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Prod_pls, Parameters.Prod_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_pls, Parameters.Contrato_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Qdade_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Qdade_pls, Parameters.Qdade_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dini_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Dini_pls, Parameters.Dini_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Dfim_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Dfim_pls, Parameters.Dfim_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Anexos_pls() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_pls, Parameters.Anexos_pls)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Empresa_pls() As AggregateParameter
            Get
                If _Empresa_pls_W Is Nothing Then
                    _Empresa_pls_W = TearOff.Empresa_pls
                End If
                Return _Empresa_pls_W
            End Get
        End Property

        Public ReadOnly Property Obra_pls() As AggregateParameter
            Get
                If _Obra_pls_W Is Nothing Then
                    _Obra_pls_W = TearOff.Obra_pls
                End If
                Return _Obra_pls_W
            End Get
        End Property

        Public ReadOnly Property Item_pls() As AggregateParameter
            Get
                If _Item_pls_W Is Nothing Then
                    _Item_pls_W = TearOff.Item_pls
                End If
                Return _Item_pls_W
            End Get
        End Property

        Public ReadOnly Property Mes_pls() As AggregateParameter
            Get
                If _Mes_pls_W Is Nothing Then
                    _Mes_pls_W = TearOff.Mes_pls
                End If
                Return _Mes_pls_W
            End Get
        End Property

        Public ReadOnly Property Serv_pls() As AggregateParameter
            Get
                If _Serv_pls_W Is Nothing Then
                    _Serv_pls_W = TearOff.Serv_pls
                End If
                Return _Serv_pls_W
            End Get
        End Property

        Public ReadOnly Property Prod_pls() As AggregateParameter
            Get
                If _Prod_pls_W Is Nothing Then
                    _Prod_pls_W = TearOff.Prod_pls
                End If
                Return _Prod_pls_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pls() As AggregateParameter
            Get
                If _Contrato_pls_W Is Nothing Then
                    _Contrato_pls_W = TearOff.Contrato_pls
                End If
                Return _Contrato_pls_W
            End Get
        End Property

        Public ReadOnly Property Qdade_pls() As AggregateParameter
            Get
                If _Qdade_pls_W Is Nothing Then
                    _Qdade_pls_W = TearOff.Qdade_pls
                End If
                Return _Qdade_pls_W
            End Get
        End Property

        Public ReadOnly Property Dini_pls() As AggregateParameter
            Get
                If _Dini_pls_W Is Nothing Then
                    _Dini_pls_W = TearOff.Dini_pls
                End If
                Return _Dini_pls_W
            End Get
        End Property

        Public ReadOnly Property Dfim_pls() As AggregateParameter
            Get
                If _Dfim_pls_W Is Nothing Then
                    _Dfim_pls_W = TearOff.Dfim_pls
                End If
                Return _Dfim_pls_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pls() As AggregateParameter
            Get
                If _Anexos_pls_W Is Nothing Then
                    _Anexos_pls_W = TearOff.Anexos_pls
                End If
                Return _Anexos_pls_W
            End Get
        End Property

        Private _Empresa_pls_W As AggregateParameter = Nothing
        Private _Obra_pls_W As AggregateParameter = Nothing
        Private _Item_pls_W As AggregateParameter = Nothing
        Private _Mes_pls_W As AggregateParameter = Nothing
        Private _Serv_pls_W As AggregateParameter = Nothing
        Private _Prod_pls_W As AggregateParameter = Nothing
        Private _Contrato_pls_W As AggregateParameter = Nothing
        Private _Qdade_pls_W As AggregateParameter = Nothing
        Private _Dini_pls_W As AggregateParameter = Nothing
        Private _Dfim_pls_W As AggregateParameter = Nothing
        Private _Anexos_pls_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same two steps as WhereClauseReset, for aggregates: drop every cached parameter, then
        ''' flush the query's aggregate list, so the next read registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_pls_W = Nothing
            _Obra_pls_W = Nothing
            _Item_pls_W = Nothing
            _Mes_pls_W = Nothing
            _Serv_pls_W = Nothing
            _Prod_pls_W = Nothing
            _Contrato_pls_W = Nothing
            _Qdade_pls_W = Nothing
            _Dini_pls_W = Nothing
            _Dfim_pls_W = Nothing
            _Anexos_pls_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created and reused, like Where, so its caches persist across reads.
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

#Region "Query Join"
    ''' <summary>
    ''' Typed view over one JoinParameter, which holds the conditions for a joined table. Unlike the
    ''' where and aggregate tear-offs, the join tear-off looks up an existing condition by column
    ''' name before creating one. Conditions for a column are therefore not duplicated by the
    ''' members of this class, and the cached _J fields only save that lookup.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself, not this clause, so it shares the same
        ''' condition dictionary.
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
        ''' Passes the column name straight to the JoinParameter; no bracket quoting or alias is
        ''' added here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived join clauses can call it. It empties the shared condition
        ''' dictionary and the _J caches together. Clearing only the dictionary would leave cached
        ''' conditions that the next property read returns without adding them again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_pls_J = Nothing
            _Obra_pls_J = Nothing
            _Item_pls_J = Nothing
            _Mes_pls_J = Nothing
            _Serv_pls_J = Nothing
            _Prod_pls_J = Nothing
            _Contrato_pls_J = Nothing
            _Qdade_pls_J = Nothing
            _Dini_pls_J = Nothing
            _Dfim_pls_J = Nothing
            _Anexos_pls_J = Nothing
        End Sub

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the condition already stored under the column name if there is one, so
            ''' repeated reads, even through a fresh JoinClause from JoinsProxy, share one
            ''' condition. Otherwise it creates an Equal condition whose table argument is the
            ''' literal "PlanServ" and adds it.
            ''' </summary>
            Public ReadOnly Property Empresa_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Empresa_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Empresa_pls, Parameters.Empresa_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Obra_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Obra_pls, Parameters.Obra_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Item_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Item_pls, Parameters.Item_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Mes_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Mes_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Mes_pls, Parameters.Mes_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Serv_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Serv_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Serv_pls, Parameters.Serv_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Prod_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Prod_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Prod_pls, Parameters.Prod_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Contrato_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Contrato_pls, Parameters.Contrato_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Qdade_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qdade_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Qdade_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Qdade_pls, Parameters.Qdade_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Dini_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Dini_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Dini_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Dini_pls, Parameters.Dini_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Dfim_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Dfim_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Dfim_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Dfim_pls, Parameters.Dfim_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Public ReadOnly Property Anexos_pls() As JoinCondition
                Get
                    Dim param As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_pls) Then
                        param = Me._clause.JoinConditions(ColumnNames.Anexos_pls)
                    Else
                        param = New JoinCondition(ColumnNames.Anexos_pls, Parameters.Anexos_pls, "", WhereParameter.Operand.Equal, False, Nothing, "PlanServ")
                        Me._clause.AddJoinCondition(param)
                    End If

                    Return param
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnNameJoin As String
            If FromJoinClause Is Nothing Then
                columnNameJoin = ColumnParameter.Name.Replace("@", "")
            Else
                columnNameJoin = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim join As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(columnNameJoin) Then
                join = _joinparameter.JoinConditions(columnNameJoin)
            Else
                ' New conditions here pass Nothing as the table argument, where the typed tear-off
                ' properties pass "PlanServ".
                join = New JoinCondition(columnNameJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' Cache in front of the tear-off. The tear-off already reuses an existing condition, so
        ''' the cache only spares the dictionary lookup. ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property Empresa_pls() As JoinCondition
            Get
                If _Empresa_pls_J Is Nothing Then
                    _Empresa_pls_J = TearOff.Empresa_pls
                End If
                Return _Empresa_pls_J
            End Get
        End Property

        Public ReadOnly Property Obra_pls() As JoinCondition
            Get
                If _Obra_pls_J Is Nothing Then
                    _Obra_pls_J = TearOff.Obra_pls
                End If
                Return _Obra_pls_J
            End Get
        End Property

        Public ReadOnly Property Item_pls() As JoinCondition
            Get
                If _Item_pls_J Is Nothing Then
                    _Item_pls_J = TearOff.Item_pls
                End If
                Return _Item_pls_J
            End Get
        End Property

        Public ReadOnly Property Mes_pls() As JoinCondition
            Get
                If _Mes_pls_J Is Nothing Then
                    _Mes_pls_J = TearOff.Mes_pls
                End If
                Return _Mes_pls_J
            End Get
        End Property

        Public ReadOnly Property Serv_pls() As JoinCondition
            Get
                If _Serv_pls_J Is Nothing Then
                    _Serv_pls_J = TearOff.Serv_pls
                End If
                Return _Serv_pls_J
            End Get
        End Property

        Public ReadOnly Property Prod_pls() As JoinCondition
            Get
                If _Prod_pls_J Is Nothing Then
                    _Prod_pls_J = TearOff.Prod_pls
                End If
                Return _Prod_pls_J
            End Get
        End Property

        Public ReadOnly Property Contrato_pls() As JoinCondition
            Get
                If _Contrato_pls_J Is Nothing Then
                    _Contrato_pls_J = TearOff.Contrato_pls
                End If
                Return _Contrato_pls_J
            End Get
        End Property

        Public ReadOnly Property Qdade_pls() As JoinCondition
            Get
                If _Qdade_pls_J Is Nothing Then
                    _Qdade_pls_J = TearOff.Qdade_pls
                End If
                Return _Qdade_pls_J
            End Get
        End Property

        Public ReadOnly Property Dini_pls() As JoinCondition
            Get
                If _Dini_pls_J Is Nothing Then
                    _Dini_pls_J = TearOff.Dini_pls
                End If
                Return _Dini_pls_J
            End Get
        End Property

        Public ReadOnly Property Dfim_pls() As JoinCondition
            Get
                If _Dfim_pls_J Is Nothing Then
                    _Dfim_pls_J = TearOff.Dfim_pls
                End If
                Return _Dfim_pls_J
            End Get
        End Property

        Public ReadOnly Property Anexos_pls() As JoinCondition
            Get
                If _Anexos_pls_J Is Nothing Then
                    _Anexos_pls_J = TearOff.Anexos_pls
                End If
                Return _Anexos_pls_J
            End Get
        End Property

        Private _Empresa_pls_J As JoinCondition = Nothing
        Private _Obra_pls_J As JoinCondition = Nothing
        Private _Item_pls_J As JoinCondition = Nothing
        Private _Mes_pls_J As JoinCondition = Nothing
        Private _Serv_pls_J As JoinCondition = Nothing
        Private _Prod_pls_J As JoinCondition = Nothing
        Private _Contrato_pls_J As JoinCondition = Nothing
        Private _Qdade_pls_J As JoinCondition = Nothing
        Private _Dini_pls_J As JoinCondition = Nothing
        Private _Dfim_pls_J As JoinCondition = Nothing
        Private _Anexos_pls_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped JoinParameter. AddJoinCondition reads JoinedAlias from another JoinClause's
        ''' copy of this field, which works because private members are visible across instances of
        ''' one class.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Join list handed to the base query by the Joins property, with an indexer that wraps an
    ''' entry in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Builds a new JoinClause on every read, so its _J caches and tear-off do not persist
        ''' between reads. Conditions still persist because they live in the wrapped JoinParameter.
        ''' An alias not in the list gives Nothing, not an exception, so callers must check before
        ''' use.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then

                    Return New JoinClause(MyBase.Item(JoinedAlias))

                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Moves the recordset's current row to the zero-based Index by rewinding and stepping forward,
    ''' so the cost grows with Index on every call. Index 3 gives three MoveNext calls and lands on
    ''' the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' Any Index at or past RowCount moves the cursor RowCount - 1 steps from the start,
        ' which leaves it on the last row. For example, with 5 rows and Index 7, it makes 4
        ' MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With no rows, any Index of 0 or more takes this branch. The loop then runs from 0 to
            ' -2, which never executes, so only the Rewind happens.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Zero and negative values both rewind to the first row and stop.
            If Index <= 0 Then
                Me.Rewind()
                Return
            End If
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next

        End If
    End Sub

    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and registered with the base query in the same step, so the query
    ''' and this property share one list.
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
#End Region

    ''' <summary>
    ''' Single validation entry for AddNew, Insert and Alter. The bare Throw rethrows with the
    ''' original stack trace, so callers see the exception from ValidaDadosNotNull unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanServInfo As PlanServInfo)
        Try
            ValidaDadosNotNull(objPlanServInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Contrato_pls As Integer, ByVal Empresa_pls As Short, ByVal Item_pls As String, ByVal Mes_pls As DateTime, ByVal Obra_pls As String, ByVal Prod_pls As Integer, ByVal Serv_pls As String)

    End Sub

    ''' <summary>
    ''' Collects the name of each required column that is missing, each followed by a comma, and
    ''' throws one ExceptionValoresInvalidos carrying the whole list. With Obra_pls and Serv_pls
    ''' both Nothing, the list is "Obra_pls,Serv_pls,". Only the three string key columns and
    ''' Mes_pls are checked. Empresa_pls, Prod_pls and Contrato_pls are value types and always hold
    ''' a value, and the four other columns are not checked. An empty string passes, since only
    ''' Nothing counts as missing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlanServInfo As PlanServInfo)

        Dim invalidos As String = ""

        Try

            If objPlanServInfo.Obra_pls Is Nothing Then
                invalidos += "Obra_pls,"
            End If

            If objPlanServInfo.Item_pls Is Nothing Then
                invalidos += "Item_pls,"
            End If

            ' Mes_pls is a Date and cannot be Nothing, so it is compared with the midnight value
            ' converted from this literal instead.
            If objPlanServInfo.Mes_pls = CDate("#12:00:00 AM#") Then
                invalidos += "Mes_pls,"
            End If

            If objPlanServInfo.Serv_pls Is Nothing Then
                invalidos += "Serv_pls,"
            End If

            ' No exception is raised when all four checks pass; the first argument to the
            ' exception is an empty string.
            If invalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", invalidos)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fills a row of the loaded recordset from a PlanServInfo, updating in place when a row with
    ''' the same key is found. After validation, a non-empty recordset is searched with
    ''' FindByPrimaryKey. If that leaves it at EOF, a new row is added; otherwise the assignments
    ''' below overwrite the row it stopped on. An empty recordset always gets a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanServInfo As PlanServInfo)
        Try
            ValidaDados(objPlanServInfo)
            If Me.RowCount <> 0 Then
                FindByPrimaryKey(objPlanServInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key columns are copied unconditionally; validation has already rejected Nothing for
            ' the string keys and the midnight value for Mes_pls.
            Empresa_pls = objPlanServInfo.Empresa_pls

            Obra_pls = objPlanServInfo.Obra_pls

            Item_pls = objPlanServInfo.Item_pls

            Mes_pls = objPlanServInfo.Mes_pls

            Serv_pls = objPlanServInfo.Serv_pls

            Prod_pls = objPlanServInfo.Prod_pls

            Contrato_pls = objPlanServInfo.Contrato_pls

            ' For the four optional columns, the null state of the info is carried over with
            ' SetColumnNull rather than writing the info's default value. A null in the info thus
            ' stays null in the row, including on a reused row that held a value.
            If objPlanServInfo.IsColumnNull(objPlanServInfo.ColumnNames().Qdade_pls) Then
                Me.SetColumnNull(objPlanServInfo.ColumnNames().Qdade_pls)
            Else
                Qdade_pls = objPlanServInfo.Qdade_pls
            End If

            If objPlanServInfo.IsColumnNull(objPlanServInfo.ColumnNames().Dini_pls) Then
                Me.SetColumnNull(objPlanServInfo.ColumnNames().Dini_pls)
            Else
                Dini_pls = objPlanServInfo.Dini_pls
            End If

            If objPlanServInfo.IsColumnNull(objPlanServInfo.ColumnNames().Dfim_pls) Then
                Me.SetColumnNull(objPlanServInfo.ColumnNames().Dfim_pls)
            Else
                Dfim_pls = objPlanServInfo.Dfim_pls
            End If

            If objPlanServInfo.IsColumnNull(objPlanServInfo.ColumnNames().Anexos_pls) Then
                Me.SetColumnNull(objPlanServInfo.ColumnNames().Anexos_pls)
            Else
                Anexos_pls = objPlanServInfo.Anexos_pls
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the whole info to the base Insert; no recordset row is touched
    ''' here, unlike AddNew.
    ''' </summary>
    Public Sub Insert(ByVal objPlanServInfo As PlanServInfo)
        Try
            ValidaDados(objPlanServInfo)
            MyBase.Insert(objPlanServInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Insert: validation comes first, so a missing key column stops the call
    ''' before the base Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objPlanServInfo As PlanServInfo)
        Try
            ValidaDados(objPlanServInfo)
            MyBase.Alter(objPlanServInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' by parameters
    Public Sub Delete(ByVal Contrato_pls As Integer, ByVal Empresa_pls As Short, ByVal Item_pls As String, ByVal Mes_pls As DateTime, ByVal Obra_pls As String, ByVal Prod_pls As Integer, ByVal Serv_pls As String)

        ' Copies the seven key arguments into a fresh PlanServInfo and reuses the entity overload,
        ' so both paths share the same base delete and recordset sync. Non-key columns stay at
        ' their defaults in that info.
        Try
            ValidaDELETE(Contrato_pls, Empresa_pls, Item_pls, Mes_pls, Obra_pls, Prod_pls, Serv_pls)
            Dim objPlanServInfo As PlanServInfo = New PlanServInfo()

            objPlanServInfo.Empresa_pls = Empresa_pls
            objPlanServInfo.Obra_pls = Obra_pls
            objPlanServInfo.Item_pls = Item_pls
            objPlanServInfo.Mes_pls = Mes_pls
            objPlanServInfo.Serv_pls = Serv_pls
            objPlanServInfo.Prod_pls = Prod_pls
            objPlanServInfo.Contrato_pls = Contrato_pls
            Delete(objPlanServInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ' by entity
    Public Sub Delete(ByVal objPlanServInfo As PlanServInfo)
        Dim plns As PlanServ = New PlanServ()
        Try
            ValidaDELETE(objPlanServInfo.Contrato_pls, objPlanServInfo.Empresa_pls, objPlanServInfo.Item_pls, objPlanServInfo.Mes_pls, objPlanServInfo.Obra_pls, objPlanServInfo.Prod_pls, objPlanServInfo.Serv_pls)
            ' The base delete runs first; only then is the loaded recordset brought in line, and
            ' only when it has rows.
            MyBase.Delete(objPlanServInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved because the key search below changes which row is
                ' current, as its result is read from EOF. RestaurarPosicaoFiltro puts them back
                ' once the matching row is gone.
                ArmazenarPosicaoEFiltro()

                ' A second info with only the seven key fields copied, so the search uses the key
                ' alone.
                Dim objPlanServInfo2 As PlanServInfo = New PlanServInfo()

                objPlanServInfo2.Empresa_pls = objPlanServInfo.Empresa_pls
                objPlanServInfo2.Obra_pls = objPlanServInfo.Obra_pls
                objPlanServInfo2.Item_pls = objPlanServInfo.Item_pls
                objPlanServInfo2.Mes_pls = objPlanServInfo.Mes_pls
                objPlanServInfo2.Serv_pls = objPlanServInfo.Serv_pls
                objPlanServInfo2.Prod_pls = objPlanServInfo.Prod_pls
                objPlanServInfo2.Contrato_pls = objPlanServInfo.Contrato_pls
                FindByPrimaryKey(objPlanServInfo2)
                ' When no row matches, the recordset is left at EOF and nothing is removed
                ' locally. Otherwise only the current row is deleted, and AcceptChanges is applied
                ' to that row alone.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new PlanServInfo from the current row; its fields receive copies of the column
    ''' values, so changing the returned info leaves the row as it was.
    ''' </summary>
    Public Function GetInfoData() As PlanServInfo

        Dim informacao As PlanServInfo = New PlanServInfo()

        ' A recordset at EOF or BOF has no current row. In that case an info with default
        ' values is returned, not an error.
        If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF OrElse CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then

            ' Key columns are copied without a null check. The four optional ones below are copied
            ' only when not null, so a null leaves the info's default.
            informacao.Empresa_pls = Empresa_pls
            informacao.Obra_pls = Obra_pls
            informacao.Item_pls = Item_pls
            informacao.Mes_pls = Mes_pls
            informacao.Serv_pls = Serv_pls
            informacao.Prod_pls = Prod_pls
            informacao.Contrato_pls = Contrato_pls
            If Not Me.IsColumnNull("Qdade_pls") Then
                informacao.Qdade_pls = Qdade_pls
            End If
            If Not Me.IsColumnNull("Dini_pls") Then
                informacao.Dini_pls = Dini_pls
            End If
            If Not Me.IsColumnNull("Dfim_pls") Then
                informacao.Dfim_pls = Dfim_pls
            End If
            If Not Me.IsColumnNull("Anexos_pls") Then
                informacao.Anexos_pls = Anexos_pls
            End If

        End If

        Return informacao
    End Function

    ''' <summary>
    ''' Each typed property reads and writes the current row through GetField, passing this entity's
    ''' slot, the column name and a type-specific getter or setter. The property type matches the
    ''' parameter type in Parameters: Short for the SmallInt Empresa_pls, Double for Qdade_pls and
    ''' Byte for the TinyInt Anexos_pls.
    ''' </summary>
    Public Overridable Property Empresa_pls() As Short
        Get
            Return GetShort(GetField(fields.Empresa_pls, "Empresa_pls"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.Empresa_pls, "Empresa_pls"), value)
        End Set
    End Property

    Public Overridable Property Obra_pls() As String
        Get
            Return GetString(GetField(fields.Obra_pls, "Obra_pls"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Obra_pls, "Obra_pls"), value)
        End Set
    End Property

    Public Overridable Property Item_pls() As String
        Get
            Return GetString(GetField(fields.Item_pls, "Item_pls"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Item_pls, "Item_pls"), value)
        End Set
    End Property

    Public Overridable Property Mes_pls() As DateTime
        Get
            Return GetDateTime(GetField(fields.Mes_pls, "Mes_pls"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.Mes_pls, "Mes_pls"), value)
        End Set
    End Property

    Public Overridable Property Serv_pls() As String
        Get
            Return GetString(GetField(fields.Serv_pls, "Serv_pls"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Serv_pls, "Serv_pls"), value)
        End Set
    End Property

    Public Overridable Property Prod_pls() As Integer
        Get
            Return GetInteger(GetField(fields.Prod_pls, "Prod_pls"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.Prod_pls, "Prod_pls"), value)
        End Set
    End Property

    Public Overridable Property Contrato_pls() As Integer
        Get
            Return GetInteger(GetField(fields.Contrato_pls, "Contrato_pls"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.Contrato_pls, "Contrato_pls"), value)
        End Set
    End Property

    Public Overridable Property Qdade_pls() As Double
        Get
            Return GetDouble(GetField(fields.Qdade_pls, "Qdade_pls"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.Qdade_pls, "Qdade_pls"), value)
        End Set
    End Property

    Public Overridable Property Dini_pls() As DateTime
        Get
            Return GetDateTime(GetField(fields.Dini_pls, "Dini_pls"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.Dini_pls, "Dini_pls"), value)
        End Set
    End Property

    Public Overridable Property Dfim_pls() As DateTime
        Get
            Return GetDateTime(GetField(fields.Dfim_pls, "Dfim_pls"))
        End Get
        Set(ByVal value As DateTime)
            SetDateTime(GetField(fields.Dfim_pls, "Dfim_pls"), value)
        End Set
    End Property

    Public Overridable Property Anexos_pls() As Byte
        Get
            Return GetByte(GetField(fields.Anexos_pls, "Anexos_pls"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.Anexos_pls, "Anexos_pls"), value)
        End Set
    End Property

    ''' <summary>
    ''' String forms of the columns map null to the empty string both ways. The getter returns
    ''' String.Empty for a null column without calling the converter, and the setter sets the column
    ''' null for an empty value. Other values are converted with the matching AsString helper and
    ''' assigned through the typed property, so they pass through the same setter.
    ''' </summary>
    Public Overridable Property s_Empresa_pls As String
        Get
            If IsColumnNull("Empresa_pls") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.Empresa_pls, "Empresa_pls"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also makes the column null. For the string columns, this means an empty string
            ' cannot be stored through these properties.
            If String.Empty = value Then
                SetColumnNull("Empresa_pls")
                Return
            End If
            Empresa_pls = SetShortAsString(value)
        End Set
    End Property

    Public Overridable Property s_Obra_pls As String
        Get
            If IsColumnNull("Obra_pls") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Obra_pls, "Obra_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Obra_pls")
                Return
            End If
            Obra_pls = SetStringAsString(value)
        End Set
    End Property

    Public Overridable Property s_Item_pls As String
        Get
            If IsColumnNull("Item_pls") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Item_pls, "Item_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Item_pls")
                Return
            End If
            Item_pls = SetStringAsString(value)
        End Set
    End Property

    Public Overridable Property s_Mes_pls As String
        Get
            If IsColumnNull("Mes_pls") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.Mes_pls, "Mes_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Mes_pls")
                Return
            End If
            Mes_pls = SetDateTimeAsString(value)
        End Set
    End Property

    Public Overridable Property s_Serv_pls As String
        Get
            If IsColumnNull("Serv_pls") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Serv_pls, "Serv_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Serv_pls")
                Return
            End If
            Serv_pls = SetStringAsString(value)
        End Set
    End Property

    Public Overridable Property s_Prod_pls As String
        Get
            If IsColumnNull("Prod_pls") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Prod_pls, "Prod_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Prod_pls")
                Return
            End If
            Prod_pls = SetIntegerAsString(value)
        End Set
    End Property

    Public Overridable Property s_Contrato_pls As String
        Get
            If IsColumnNull("Contrato_pls") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Contrato_pls, "Contrato_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Contrato_pls")
                Return
            End If
            Contrato_pls = SetIntegerAsString(value)
        End Set
    End Property

    Public Overridable Property s_Qdade_pls As String
        Get
            If IsColumnNull("Qdade_pls") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.Qdade_pls, "Qdade_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Qdade_pls")
                Return
            End If
            Qdade_pls = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_Dini_pls As String
        Get
            If IsColumnNull("Dini_pls") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.Dini_pls, "Dini_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Dini_pls")
                Return
            End If
            Dini_pls = SetDateTimeAsString(value)
        End Set
    End Property

    Public Overridable Property s_Dfim_pls As String
        Get
            If IsColumnNull("Dfim_pls") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.Dfim_pls, "Dfim_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Dfim_pls")
                Return
            End If
            Dfim_pls = SetDateTimeAsString(value)
        End Set
    End Property

    Public Overridable Property s_Anexos_pls As String
        Get
            If IsColumnNull("Anexos_pls") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_pls, "Anexos_pls"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Anexos_pls")
                Return
            End If
            Anexos_pls = SetByteAsString(value)
        End Set
    End Property

#Region "Criaçao do CommandSQL"

#Region "GetInsertCommand"
    ''' <summary>
    ''' Builds a positional INSERT over all eleven columns from the parameters that CreateParameters
    ''' appends, so the column list and the placeholders come from one source.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass
        Dim sqlColumn As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim sqlParameter As System.Text.StringBuilder = New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' For each parameter, the @-stripped name goes into brackets followed by a comma, and one
        ' "?," is added, keeping the two lists the same length. The cast to _Parameter gives
        ' access to Name.
        For Each param As Parameter In cmd.Parameters
            sqlColumn.Append("[")
            sqlColumn.Append((CType(param, _Parameter)).Name.Replace("@", ""))
            sqlColumn.Append("],")
            sqlParameter.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma of each list. With the eleven
        ' parameters, the text becomes INSERT INTO [PlanServ] ([Empresa_pls],...,[Anexos_pls])
        ' VALUES (?,...,?) with eleven markers. An empty parameter list would make the length -1
        ' and throw, which cannot occur while CreateParameters appends columns.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumn.ToString(0, sqlColumn.Length - 1), sqlParameter.ToString(0, sqlParameter.Length - 1))

        Return cmd
    End Function
#End Region

#Region "GetUpdateCommand"
    ''' <summary>
    ''' The text comes from the base GetSQLUpdate, built from the same eleven parameters in
    ''' CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region

#Region "GetDeleteCommand"
    ''' <summary>
    ''' Only the seven key parameters are appended, in the same order as LoadByPrimaryKey's list,
    ''' because the statement needs no values for the other columns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlLocal As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_PlanServ.Parameters.Empresa_pls)
        cmd.Parameters.Append(_PlanServ.Parameters.Obra_pls)
        cmd.Parameters.Append(_PlanServ.Parameters.Item_pls)
        cmd.Parameters.Append(_PlanServ.Parameters.Mes_pls)
        cmd.Parameters.Append(_PlanServ.Parameters.Serv_pls)
        cmd.Parameters.Append(_PlanServ.Parameters.Prod_pls)
        cmd.Parameters.Append(_PlanServ.Parameters.Contrato_pls)
        ' The declarations are generated from the command's parameters and put first, then the
        ' DELETE with the key condition is appended to the same CommandText.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function
#End Region

    ''' <summary>
    ''' Appends all eleven parameters in a fixed order, keys first. This order is the column order
    ''' of the INSERT and the parameter order seen by GetSQLUpdate. Adding a column therefore means
    ''' adding it here as well as in ColumnNames, Parameters and MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_PlanServ.Parameters.Empresa_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Obra_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Item_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Mes_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Serv_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Prod_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Contrato_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Qdade_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Dini_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Dfim_pls)

        cmd.Parameters.Append(_PlanServ.Parameters.Anexos_pls)

    End Sub
#End Region

#Region "GetPrimaryKeyFields"
    ''' <summary>
    ''' The seven key column names, listed alphabetically. That is the order of the key arguments of
    ''' LoadByPrimaryKey and Delete, while the parameter lists in LoadByPrimaryKey and
    ''' GetDeleteCommand append the keys in another order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Contrato_pls", "Empresa_pls", "Item_pls", "Mes_pls", "Obra_pls", "Prod_pls", "Serv_pls"}
    End Function
#End Region

End Class
