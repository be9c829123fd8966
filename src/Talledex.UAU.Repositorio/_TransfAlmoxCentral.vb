' Maps the TransfAlmoxCentral query source onto an entity built over SqlClientEntity, whose key is
' six columns, with typed and string accessors for the current row and commands for insert, update
' and delete. The nested WhereClause, AggregateClause and JoinClause objects turn property reads
' into query parts. Those parts are registered on the entity's Query or on a JoinParameter, and
' each is cached until the matching reset or clear call. The shared Parameters class supplies the
' parameter names and SQL types that the commands, LoadByPrimaryKey and the join conditions all
' reuse. The repository methods validate a TransfAlmoxCentralInfo before handing it to the base
' class, and Delete also removes the matching row from the loaded view.
#Region "Imports"
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' Abstract entity base. GetPrimaryKeyFields lists all six columns as the key, so two rows may
''' share any five of them and still differ.
''' </summary>
Public MustInherit Class _TransfAlmoxCentral
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table behind every statement built here: the INSERT, DELETE and
        ' SELECT texts and every where parameter read it. It is set before anything else can use
        ' it.
        Me.QuerySource = "TransfAlmoxCentral"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The Overloads AddNew further down, which takes a
    ''' TransfAlmoxCentralInfo, is the one that searches for an existing row and fills in the
    ''' values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region " Where Clause "
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off holds no per-query state of its own, only a link back to this clause. It is
        ''' created on first use and kept, and WhereClauseReset does not discard it.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumSai_ItemAlmC() As WhereParameter
                Get
                    ' Parameters.NumSai_ItemAlmC calls CriaADODBAParameter again on each read
                    ' rather than returning a stored object, so each filter is handed the result
                    ' of its own call.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSai_ItemAlmC, Parameters.NumSai_ItemAlmC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSai_ItemAlmC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaSai_ItemAlmC, Parameters.EmpresaSai_ItemAlmC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ItemAlmC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItemAlmC, Parameters.Empresa_ItemAlmC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ItemAlmC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_ItemAlmC, Parameters.NumProc_ItemAlmC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_ItemAlmC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_ItemAlmC, Parameters.ObraProc_ItemAlmC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodInsProc_ItemAlmC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsProc_ItemAlmC, Parameters.CodInsProc_ItemAlmC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Nested classes may read private members of their containing class, which is how the
            ''' properties above reach _entity through this clause.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read pulls one filter through TearOff and keeps it, and later reads return
        ''' that same object. Values or operators set on it therefore apply to the single registered
        ''' filter until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumSai_ItemAlmC() As WhereParameter
            Get
                If Me._NumSai_ItemAlmC_W Is Nothing Then
                    Me._NumSai_ItemAlmC_W = TearOff.NumSai_ItemAlmC
                End If
                Return Me._NumSai_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSai_ItemAlmC() As WhereParameter
            Get
                If Me._EmpresaSai_ItemAlmC_W Is Nothing Then
                    Me._EmpresaSai_ItemAlmC_W = TearOff.EmpresaSai_ItemAlmC
                End If
                Return Me._EmpresaSai_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ItemAlmC() As WhereParameter
            Get
                If Me._Empresa_ItemAlmC_W Is Nothing Then
                    Me._Empresa_ItemAlmC_W = TearOff.Empresa_ItemAlmC
                End If
                Return Me._Empresa_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ItemAlmC() As WhereParameter
            Get
                If Me._NumProc_ItemAlmC_W Is Nothing Then
                    Me._NumProc_ItemAlmC_W = TearOff.NumProc_ItemAlmC
                End If
                Return Me._NumProc_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_ItemAlmC() As WhereParameter
            Get
                If Me._ObraProc_ItemAlmC_W Is Nothing Then
                    Me._ObraProc_ItemAlmC_W = TearOff.ObraProc_ItemAlmC
                End If
                Return Me._ObraProc_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property CodInsProc_ItemAlmC() As WhereParameter
            Get
                If Me._CodInsProc_ItemAlmC_W Is Nothing Then
                    Me._CodInsProc_ItemAlmC_W = TearOff.CodInsProc_ItemAlmC
                End If
                Return Me._CodInsProc_ItemAlmC_W
            End Get
        End Property

        ''' <summary>
        ''' Cached filters, one per column. Nothing means no filter has been taken for that column
        ''' since construction or the last reset.
        ''' </summary>
        Private _NumSai_ItemAlmC_W As WhereParameter = Nothing
        Private _EmpresaSai_ItemAlmC_W As WhereParameter = Nothing
        Private _Empresa_ItemAlmC_W As WhereParameter = Nothing
        Private _NumProc_ItemAlmC_W As WhereParameter = Nothing
        Private _ObraProc_ItemAlmC_W As WhereParameter = Nothing
        Private _CodInsProc_ItemAlmC_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the six caches and then flushes every where parameter on the Query, including
        ''' ones added through TearOff. Clearing only the caches would leave old filters in the
        ''' Query. Flushing only the Query would leave the properties returning objects the Query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumSai_ItemAlmC_W = Nothing
            Me._EmpresaSai_ItemAlmC_W = Nothing
            Me._Empresa_ItemAlmC_W = Nothing
            Me._NumProc_ItemAlmC_W = Nothing
            Me._ObraProc_ItemAlmC_W = Nothing
            Me._CodInsProc_ItemAlmC_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives every filter. It is set once by the constructor and must not
        ''' be Nothing, since each property dereferences it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region " Aggregate Clause "
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' Created lazily and kept for the life of the clause, like the where tear-off.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumSai_ItemAlmC() As AggregateParameter
                Get
                    ' AddAggregateParameter takes no query source, unlike AddWhereParemeter, so
                    ' the parameter carries only the column name and its Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSai_ItemAlmC, Parameters.NumSai_ItemAlmC)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSai_ItemAlmC() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaSai_ItemAlmC, Parameters.EmpresaSai_ItemAlmC)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ItemAlmC() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItemAlmC, Parameters.Empresa_ItemAlmC)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ItemAlmC() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_ItemAlmC, Parameters.NumProc_ItemAlmC)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_ItemAlmC() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_ItemAlmC, Parameters.ObraProc_ItemAlmC)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodInsProc_ItemAlmC() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsProc_ItemAlmC, Parameters.CodInsProc_ItemAlmC)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached like the where properties, so a second read returns the same object and does not
        ''' add a second aggregate for the column.
        ''' </summary>
        Public ReadOnly Property NumSai_ItemAlmC() As AggregateParameter
            Get
                If Me._NumSai_ItemAlmC_W Is Nothing Then
                    Me._NumSai_ItemAlmC_W = TearOff.NumSai_ItemAlmC
                End If
                Return Me._NumSai_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSai_ItemAlmC() As AggregateParameter
            Get
                If Me._EmpresaSai_ItemAlmC_W Is Nothing Then
                    Me._EmpresaSai_ItemAlmC_W = TearOff.EmpresaSai_ItemAlmC
                End If
                Return Me._EmpresaSai_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ItemAlmC() As AggregateParameter
            Get
                If Me._Empresa_ItemAlmC_W Is Nothing Then
                    Me._Empresa_ItemAlmC_W = TearOff.Empresa_ItemAlmC
                End If
                Return Me._Empresa_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ItemAlmC() As AggregateParameter
            Get
                If Me._NumProc_ItemAlmC_W Is Nothing Then
                    Me._NumProc_ItemAlmC_W = TearOff.NumProc_ItemAlmC
                End If
                Return Me._NumProc_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_ItemAlmC() As AggregateParameter
            Get
                If Me._ObraProc_ItemAlmC_W Is Nothing Then
                    Me._ObraProc_ItemAlmC_W = TearOff.ObraProc_ItemAlmC
                End If
                Return Me._ObraProc_ItemAlmC_W
            End Get
        End Property

        Public ReadOnly Property CodInsProc_ItemAlmC() As AggregateParameter
            Get
                If Me._CodInsProc_ItemAlmC_W Is Nothing Then
                    Me._CodInsProc_ItemAlmC_W = TearOff.CodInsProc_ItemAlmC
                End If
                Return Me._CodInsProc_ItemAlmC_W
            End Get
        End Property

        ''' <summary>
        ''' One cached aggregate per column. Nothing means the column has not been read since the
        ''' last reset.
        ''' </summary>
        Private _NumSai_ItemAlmC_W As AggregateParameter = Nothing
        Private _EmpresaSai_ItemAlmC_W As AggregateParameter = Nothing
        Private _Empresa_ItemAlmC_W As AggregateParameter = Nothing
        Private _NumProc_ItemAlmC_W As AggregateParameter = Nothing
        Private _ObraProc_ItemAlmC_W As AggregateParameter = Nothing
        Private _CodInsProc_ItemAlmC_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Follows the same order as WhereClauseReset: drop the cached parameters, then
        ''' FlushAggregateParameters. A column read afterwards then registers again instead of
        ''' returning an object the Query has let go.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._NumSai_ItemAlmC_W = Nothing
            Me._EmpresaSai_ItemAlmC_W = Nothing
            Me._Empresa_ItemAlmC_W = Nothing
            Me._NumProc_ItemAlmC_W = Nothing
            Me._ObraProc_ItemAlmC_W = Nothing
            Me._CodInsProc_ItemAlmC_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region " Parameters "
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumSai_ItemAlmC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSai_ItemAlmC", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaSai_ItemAlmC() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of the EmpresaSai_ItemAlmC and Empresa_ItemAlmC
                ' properties and LoadByPrimaryKey arguments. Int matches the Integer ones.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaSai_ItemAlmC", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_ItemAlmC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItemAlmC", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_ItemAlmC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_ItemAlmC", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_ItemAlmC() As UAUADODB.Parameter
            Get
                ' The VarChar parameters carry a length: 5 here and 10 for CodInsProc_ItemAlmC.
                ' The Int and SmallInt parameters pass 0 as size.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_ItemAlmC", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodInsProc_ItemAlmC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodInsProc_ItemAlmC", SqlDbType.VarChar, 10)
            End Get
        End Property

    End Class
#End Region

#Region " ColumnNames "
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumSai_ItemAlmC As String = "NumSai_ItemAlmC"
        Public Const EmpresaSai_ItemAlmC As String = "EmpresaSai_ItemAlmC"
        Public Const Empresa_ItemAlmC As String = "Empresa_ItemAlmC"
        Public Const NumProc_ItemAlmC As String = "NumProc_ItemAlmC"
        Public Const ObraProc_ItemAlmC As String = "ObraProc_ItemAlmC"
        Public Const CodInsProc_ItemAlmC As String = "CodInsProc_ItemAlmC"

    End Class
#End Region

#Region "ColumnNames - COM"
    <ComClass()> _
    Public Class TransfAlmoxCentralColumnNames

        Public ReadOnly Property NumSai_ItemAlmC() As String
            Get
                Return ColumnNames.NumSai_ItemAlmC
            End Get
        End Property

        Public ReadOnly Property EmpresaSai_ItemAlmC() As String
            Get
                Return ColumnNames.EmpresaSai_ItemAlmC
            End Get
        End Property

        Public ReadOnly Property Empresa_ItemAlmC() As String
            Get
                Return ColumnNames.Empresa_ItemAlmC
            End Get
        End Property

        Public ReadOnly Property NumProc_ItemAlmC() As String
            Get
                Return ColumnNames.NumProc_ItemAlmC
            End Get
        End Property

        Public ReadOnly Property ObraProc_ItemAlmC() As String
            Get
                Return ColumnNames.ObraProc_ItemAlmC
            End Get
        End Property

        Public ReadOnly Property CodInsProc_ItemAlmC() As String
            Get
                Return ColumnNames.CodInsProc_ItemAlmC
            End Get
        End Property

    End Class
#End Region

#Region "MyFields"

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed and string property hands the right
    ''' slot, together with the column name, to MyBase.GetField. The class is private, so only this
    ''' entity touches the slots.
    ''' </summary>
    Private Class MyFields

        Public Property NumSai_ItemAlmC() As UAUADODB.Field
            Get
                Return Me._NumSai_ItemAlmC
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumSai_ItemAlmC = Value
            End Set
        End Property
        Private _NumSai_ItemAlmC As UAUADODB.Field

        Public Property EmpresaSai_ItemAlmC() As UAUADODB.Field
            Get
                Return Me._EmpresaSai_ItemAlmC
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._EmpresaSai_ItemAlmC = Value
            End Set
        End Property
        Private _EmpresaSai_ItemAlmC As UAUADODB.Field

        Public Property Empresa_ItemAlmC() As UAUADODB.Field
            Get
                Return Me._Empresa_ItemAlmC
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Empresa_ItemAlmC = Value
            End Set
        End Property
        Private _Empresa_ItemAlmC As UAUADODB.Field

        Public Property NumProc_ItemAlmC() As UAUADODB.Field
            Get
                Return Me._NumProc_ItemAlmC
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumProc_ItemAlmC = Value
            End Set
        End Property
        Private _NumProc_ItemAlmC As UAUADODB.Field

        Public Property ObraProc_ItemAlmC() As UAUADODB.Field
            Get
                Return Me._ObraProc_ItemAlmC
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._ObraProc_ItemAlmC = Value
            End Set
        End Property
        Private _ObraProc_ItemAlmC As UAUADODB.Field

        Public Property CodInsProc_ItemAlmC() As UAUADODB.Field
            Get
                Return Me._CodInsProc_ItemAlmC
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._CodInsProc_ItemAlmC = Value
            End Set
        End Property
        Private _CodInsProc_ItemAlmC As UAUADODB.Field

    End Class
#End Region

#Region " JoinClause "
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Built over the same JoinParameter as this clause, not over the clause itself, so its
        ''' conditions land in the shared JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' The lookup key is the bare column name, for example NumSai_ItemAlmC. That is the
            ''' same key AddJoinCondition builds when it is given no FromJoinClause, so both routes
            ''' share one condition per column.
            ''' </summary>
            Public ReadOnly Property NumSai_ItemAlmC() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(TransfAlmoxCentral.ColumnNames.NumSai_ItemAlmC) Then
                        where = _clause.JoinConditions(TransfAlmoxCentral.ColumnNames.NumSai_ItemAlmC)
                    Else
                        where = New JoinCondition(TransfAlmoxCentral.ColumnNames.NumSai_ItemAlmC, Parameters.NumSai_ItemAlmC, "", WhereParameter.Operand.Equal, False, Nothing, "TransfAlmoxCentral")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSai_ItemAlmC() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(TransfAlmoxCentral.ColumnNames.EmpresaSai_ItemAlmC) Then
                        where = _clause.JoinConditions(TransfAlmoxCentral.ColumnNames.EmpresaSai_ItemAlmC)
                    Else
                        where = New JoinCondition(TransfAlmoxCentral.ColumnNames.EmpresaSai_ItemAlmC, Parameters.EmpresaSai_ItemAlmC, "", WhereParameter.Operand.Equal, False, Nothing, "TransfAlmoxCentral")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ItemAlmC() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(TransfAlmoxCentral.ColumnNames.Empresa_ItemAlmC) Then
                        where = _clause.JoinConditions(TransfAlmoxCentral.ColumnNames.Empresa_ItemAlmC)
                    Else
                        where = New JoinCondition(TransfAlmoxCentral.ColumnNames.Empresa_ItemAlmC, Parameters.Empresa_ItemAlmC, "", WhereParameter.Operand.Equal, False, Nothing, "TransfAlmoxCentral")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ItemAlmC() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(TransfAlmoxCentral.ColumnNames.NumProc_ItemAlmC) Then
                        where = _clause.JoinConditions(TransfAlmoxCentral.ColumnNames.NumProc_ItemAlmC)
                    Else
                        where = New JoinCondition(TransfAlmoxCentral.ColumnNames.NumProc_ItemAlmC, Parameters.NumProc_ItemAlmC, "", WhereParameter.Operand.Equal, False, Nothing, "TransfAlmoxCentral")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_ItemAlmC() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(TransfAlmoxCentral.ColumnNames.ObraProc_ItemAlmC) Then
                        where = _clause.JoinConditions(TransfAlmoxCentral.ColumnNames.ObraProc_ItemAlmC)
                    Else
                        where = New JoinCondition(TransfAlmoxCentral.ColumnNames.ObraProc_ItemAlmC, Parameters.ObraProc_ItemAlmC, "", WhereParameter.Operand.Equal, False, Nothing, "TransfAlmoxCentral")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodInsProc_ItemAlmC() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(TransfAlmoxCentral.ColumnNames.CodInsProc_ItemAlmC) Then
                        where = _clause.JoinConditions(TransfAlmoxCentral.ColumnNames.CodInsProc_ItemAlmC)
                    Else
                        where = New JoinCondition(TransfAlmoxCentral.ColumnNames.CodInsProc_ItemAlmC, Parameters.CodInsProc_ItemAlmC, "", WhereParameter.Operand.Equal, False, Nothing, "TransfAlmoxCentral")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' JoinParameter whose dictionary this tear-off and its owning JoinClause both write
            ''' to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Empties the dictionary and the six cached conditions together. Clearing only the
        ''' dictionary would leave the properties returning conditions the JoinParameter no longer
        ''' holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumSai_ItemAlmC_J = Nothing
            Me._EmpresaSai_ItemAlmC_J = Nothing
            Me._Empresa_ItemAlmC_J = Nothing
            Me._NumProc_ItemAlmC_J = Nothing
            Me._ObraProc_ItemAlmC_J = Nothing
            Me._CodInsProc_ItemAlmC_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition on the column named by ColumnParameter, qualified by the
        ''' other clause's alias when one is given. ColumnParameter must not be Nothing, since its
        ''' Name is read on both branches.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause the key is the bare name: @NumSai_ItemAlmC becomes
                ' NumSai_ItemAlmC.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose JoinedAlias is T1, @NumSai_ItemAlmC becomes
                ' [T1].[NumSai_ItemAlmC]. That key differs from the bare one, so qualified and
                ' unqualified conditions on one column are kept apart.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition
            ' If a condition already exists under this key it is returned unchanged, so an Operand
            ' passed on a second call is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                where = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' Passes Nothing where the tear-off properties pass the literal TransfAlmoxCentral
                ' as the last argument.
                where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every index, so
        ''' this cache lasts only for one wrapper; across wrappers, reuse comes from the
        ''' JoinConditions lookup in TearOff.
        ''' </summary>
        Public ReadOnly Property NumSai_ItemAlmC() As JoinCondition
            Get
                If Me._NumSai_ItemAlmC_J Is Nothing Then
                    Me._NumSai_ItemAlmC_J = TearOff.NumSai_ItemAlmC
                End If
                Return Me._NumSai_ItemAlmC_J
            End Get
        End Property

        Public ReadOnly Property EmpresaSai_ItemAlmC() As JoinCondition
            Get
                If Me._EmpresaSai_ItemAlmC_J Is Nothing Then
                    Me._EmpresaSai_ItemAlmC_J = TearOff.EmpresaSai_ItemAlmC
                End If
                Return Me._EmpresaSai_ItemAlmC_J
            End Get
        End Property

        Public ReadOnly Property Empresa_ItemAlmC() As JoinCondition
            Get
                If Me._Empresa_ItemAlmC_J Is Nothing Then
                    Me._Empresa_ItemAlmC_J = TearOff.Empresa_ItemAlmC
                End If
                Return Me._Empresa_ItemAlmC_J
            End Get
        End Property

        Public ReadOnly Property NumProc_ItemAlmC() As JoinCondition
            Get
                If Me._NumProc_ItemAlmC_J Is Nothing Then
                    Me._NumProc_ItemAlmC_J = TearOff.NumProc_ItemAlmC
                End If
                Return Me._NumProc_ItemAlmC_J
            End Get
        End Property

        Public ReadOnly Property ObraProc_ItemAlmC() As JoinCondition
            Get
                If Me._ObraProc_ItemAlmC_J Is Nothing Then
                    Me._ObraProc_ItemAlmC_J = TearOff.ObraProc_ItemAlmC
                End If
                Return Me._ObraProc_ItemAlmC_J
            End Get
        End Property

        Public ReadOnly Property CodInsProc_ItemAlmC() As JoinCondition
            Get
                If Me._CodInsProc_ItemAlmC_J Is Nothing Then
                    Me._CodInsProc_ItemAlmC_J = TearOff.CodInsProc_ItemAlmC
                End If
                Return Me._CodInsProc_ItemAlmC_J
            End Get
        End Property

        ''' <summary>
        ''' Cached conditions, one per column, cleared by ClearJoinConditions.
        ''' </summary>
        Private _NumSai_ItemAlmC_J As JoinCondition = Nothing
        Private _EmpresaSai_ItemAlmC_J As JoinCondition = Nothing
        Private _Empresa_ItemAlmC_J As JoinCondition = Nothing
        Private _NumProc_ItemAlmC_J As JoinCondition = Nothing
        Private _ObraProc_ItemAlmC_J As JoinCondition = Nothing
        Private _CodInsProc_ItemAlmC_J As JoinCondition = Nothing

        ''' <summary>
        ''' JParameter must not be Nothing: TearOff, AddJoinCondition, ClearJoinConditions and the
        ''' result-column methods all dereference it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Result columns are stored on the JoinParameter, not on this wrapper, so they remain when
        ''' JoinsProxy hands out a new JoinClause for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

#Region "JoinsProxy Class"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause on every read, and Nothing for an unknown alias, so callers
        ''' must check for Nothing before using the result.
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
#End Region

#Region "Insert, Update, Delete"

    ''' <summary>
    ''' Writes each parameter's name without @ as a bracketed column, plus one ? placeholder per
    ''' parameter. Both follow the order CreateParameters appended them in, so placeholders and
    ''' parameters match by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim fields As New System.Text.StringBuilder
        Dim values As New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            fields.Append("[")
            fields.Append(p.Name.Replace("@", ""))
            fields.Append("],")
            values.Append("?,")
        Next

        ' With QuerySource as set in the constructor this yields INSERT INTO [TransfAlmoxCentral]
        ' ([NumSai_ItemAlmC],[EmpresaSai_ItemAlmC],[Empresa_ItemAlmC],[NumProc_ItemAlmC],[ObraProc_ItemAlmC],[CodInsProc_ItemAlmC])
        ' VALUES (?,?,?,?,?,?). ToString(0, Length - 1) drops the trailing comma, which relies on
        ' CreateParameters having appended at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                                                                   fields.ToString(0, fields.Length - 1), _
                                                                                   values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Appends the same six parameters as the insert, then lets MyBase.GetSQLUpdate build the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Appends the six key parameters, starts the text with the declarations
    ''' CriaDeclaracaoParametros builds from them, then adds DELETE with the base class's
    ''' primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim w As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumSai_ItemAlmC)

        cmd.Parameters.Append(Parameters.EmpresaSai_ItemAlmC)

        cmd.Parameters.Append(Parameters.Empresa_ItemAlmC)

        cmd.Parameters.Append(Parameters.NumProc_ItemAlmC)

        cmd.Parameters.Append(Parameters.ObraProc_ItemAlmC)

        cmd.Parameters.Append(Parameters.CodInsProc_ItemAlmC)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' The &= keeps the declarations ahead of the DELETE statement in a single command
            ' text.
            .CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Appends the six parameters in column order. GetInsertCommand depends on this order for its
    ''' placeholder positions, so a new column must be added here and in Parameters together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumSai_ItemAlmC)

        cmd.Parameters.Append(Parameters.EmpresaSai_ItemAlmC)

        cmd.Parameters.Append(Parameters.Empresa_ItemAlmC)

        cmd.Parameters.Append(Parameters.NumProc_ItemAlmC)

        cmd.Parameters.Append(Parameters.ObraProc_ItemAlmC)

        cmd.Parameters.Append(Parameters.CodInsProc_ItemAlmC)

    End Sub

    ''' <summary>
    ''' Lists the key fields alphabetically, which differs from the column order in
    ''' CreateParameters. LoadByPrimaryKey, both Delete overloads and ValidaDELETE take their key
    ''' arguments in this alphabetical order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodInsProc_ItemAlmC", "EmpresaSai_ItemAlmC", "Empresa_ItemAlmC", "NumProc_ItemAlmC", "NumSai_ItemAlmC", "ObraProc_ItemAlmC"}
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Loads every row of QuerySource with no filter and returns what LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Arguments follow the GetPrimaryKeyFields order, with CodInsProc_ItemAlmC first, while the
    ''' ListDictionary receives them in column order. Each entry pairs a Parameters object with its
    ''' value, and the same dictionary feeds both the declarations and LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodInsProc_ItemAlmC As String, ByVal EmpresaSai_ItemAlmC As Short, _
                                                 ByVal Empresa_ItemAlmC As Short, ByVal NumProc_ItemAlmC As Integer, ByVal NumSai_ItemAlmC As Integer, _
                                                 ByVal ObraProc_ItemAlmC As String) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        parms.Add(_TransfAlmoxCentral.Parameters.NumSai_ItemAlmC, NumSai_ItemAlmC)

        parms.Add(_TransfAlmoxCentral.Parameters.EmpresaSai_ItemAlmC, EmpresaSai_ItemAlmC)

        parms.Add(_TransfAlmoxCentral.Parameters.Empresa_ItemAlmC, Empresa_ItemAlmC)

        parms.Add(_TransfAlmoxCentral.Parameters.NumProc_ItemAlmC, NumProc_ItemAlmC)

        parms.Add(_TransfAlmoxCentral.Parameters.ObraProc_ItemAlmC, ObraProc_ItemAlmC)

        parms.Add(_TransfAlmoxCentral.Parameters.CodInsProc_ItemAlmC, CodInsProc_ItemAlmC)

        Dim declaracaoString = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' wherePrimaryKey is still empty here, so this text ends at WHERE. The predicate from
        ' GetWherePrimaryKey is appended in the LoadFromSql call below, giving the declarations,
        ' then SELECT * FROM [TransfAlmoxCentral] WHERE, then the key predicate.
        declaracaoString &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(declaracaoString + wherePrimaryKey, parms)

    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As TransfAlmoxCentralColumnNames
    Public Function ColumnNamesCOM() As TransfAlmoxCentralColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New TransfAlmoxCentralColumnNames
        End If
        Return _columnNamesCOM

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Reads and writes the current row by passing the MyFields slot and the column name to
    ''' MyBase.GetField, while GetInteger or SetInteger convert the value. The other typed
    ''' properties follow the same pattern with GetShort or GetString.
    ''' </summary>
    Public Overridable Property NumSai_ItemAlmC() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSai_ItemAlmC, ColumnNames.NumSai_ItemAlmC))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumSai_ItemAlmC, ColumnNames.NumSai_ItemAlmC), Value)
        End Set
    End Property

    Public Overridable Property EmpresaSai_ItemAlmC() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaSai_ItemAlmC, ColumnNames.EmpresaSai_ItemAlmC))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaSai_ItemAlmC, ColumnNames.EmpresaSai_ItemAlmC), Value)
        End Set
    End Property

    Public Overridable Property Empresa_ItemAlmC() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ItemAlmC, ColumnNames.Empresa_ItemAlmC))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ItemAlmC, ColumnNames.Empresa_ItemAlmC), Value)
        End Set
    End Property

    Public Overridable Property NumProc_ItemAlmC() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_ItemAlmC, ColumnNames.NumProc_ItemAlmC))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_ItemAlmC, ColumnNames.NumProc_ItemAlmC), Value)
        End Set
    End Property

    Public Overridable Property ObraProc_ItemAlmC() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_ItemAlmC, ColumnNames.ObraProc_ItemAlmC))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_ItemAlmC, ColumnNames.ObraProc_ItemAlmC), Value)
        End Set
    End Property

    Public Overridable Property CodInsProc_ItemAlmC() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodInsProc_ItemAlmC, ColumnNames.CodInsProc_ItemAlmC))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodInsProc_ItemAlmC, ColumnNames.CodInsProc_ItemAlmC), Value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' An empty string and a null column map onto each other: reading a null column gives
    ''' String.Empty, and assigning String.Empty sets the column null instead of parsing it. Any
    ''' other text passes through SetIntegerAsString and then the typed NumSai_ItemAlmC setter.
    ''' </summary>
    Public Overridable Property s_NumSai_ItemAlmC() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSai_ItemAlmC) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSai_ItemAlmC, ColumnNames.NumSai_ItemAlmC))
            End If
        End Get
        Set(ByVal Value As String)
            ' The VB = operator treats a Nothing string as equal to String.Empty, so assigning
            ' Nothing also sets the column null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumSai_ItemAlmC)
            Else
                Me.NumSai_ItemAlmC = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping as s_NumSai_ItemAlmC, but with the Short conversions
    ''' GetShortAsString and SetShortAsString.
    ''' </summary>
    Public Overridable Property s_EmpresaSai_ItemAlmC() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaSai_ItemAlmC) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaSai_ItemAlmC, ColumnNames.EmpresaSai_ItemAlmC))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaSai_ItemAlmC)
            Else
                Me.EmpresaSai_ItemAlmC = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_ItemAlmC() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_ItemAlmC) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ItemAlmC, ColumnNames.Empresa_ItemAlmC))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_ItemAlmC)
            Else
                Me.Empresa_ItemAlmC = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_ItemAlmC() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_ItemAlmC) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_ItemAlmC, ColumnNames.NumProc_ItemAlmC))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProc_ItemAlmC)
            Else
                Me.NumProc_ItemAlmC = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the string columns, non-empty text still goes through SetStringAsString and then the
    ''' typed setter, so this property does not write the field itself. An empty value stores null,
    ''' not an empty string.
    ''' </summary>
    Public Overridable Property s_ObraProc_ItemAlmC() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraProc_ItemAlmC) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc_ItemAlmC, ColumnNames.ObraProc_ItemAlmC))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraProc_ItemAlmC)
            Else
                Me.ObraProc_ItemAlmC = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodInsProc_ItemAlmC() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodInsProc_ItemAlmC) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodInsProc_ItemAlmC, ColumnNames.CodInsProc_ItemAlmC))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodInsProc_ItemAlmC)
            Else
                Me.CodInsProc_ItemAlmC = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first read, so its cached filters persist across
    ''' reads of Where until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' One AggregateClause per entity, created on first read, so its cached aggregates persist
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Moves to a row by rewinding and stepping forward, so the cost grows with the index. It
    ''' changes the current row and returns nothing.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Index is zero-based. An index at or past RowCount moves RowCount - 1 steps from
        ' the first row, ending on the last row; for RowCount 3 and Index 5 that is two
        ' MoveNext calls.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For index2 As Integer = 0 To ((MyBase.RowCount) - 2)
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            ' Zero and any negative index both land on the first row.
            MyBase.Rewind()
        Else
            ' For Index 2 the loop runs with index2 at 0 and 1, two MoveNext calls from the first
            ' row, ending on the third row.
            MyBase.Rewind()
            For index2 As Integer = 0 To (Index - 1)
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "MyFields For Internal use only"
    ''' <summary>
    ''' One MyFields per entity, shared by all typed and string properties.
    ''' </summary>
    Private fields As New MyFields()
#End Region

    ''' <summary>
    ''' Filled lazily by the Where and Aggregate properties.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Filled by Joins, which hands it to Query.SetJoins on first use.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                ' Registering only when the proxy is created makes the Query hold the same
                ' JoinsProxy that later reads of Joins return.
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

#Region "RepositoryAdd"

#Region "Metodos de Validacao"
    ''' <summary>
    ''' Validation entry point for AddNew, Insert and Alter; the only check it runs is
    ''' ValidaDadosNotNull. The bare Throw rethrows the original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo)

        Try
            ValidaDadosNotNull(objTransfAlmoxCentralInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodInsProc_ItemAlmC As String, ByVal EmpresaSai_ItemAlmC As Short, ByVal Empresa_ItemAlmC As Short, ByVal NumProc_ItemAlmC As Integer, ByVal NumSai_ItemAlmC As Integer, ByVal ObraProc_ItemAlmC As String)

    End Sub

    ''' <summary>
    ''' Only the two string columns are checked. Missing names collect in erro with a trailing
    ''' comma; with both missing it holds ObraProc_ItemAlmC,CodInsProc_ItemAlmC, and
    ''' ExceptionValoresInvalidos is thrown with that text. Is Nothing compares references, so an
    ''' empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo)
        Dim erro As String = ""
        Try
            If objTransfAlmoxCentralInfo.ObraProc_ItemAlmC Is Nothing Then erro &= "ObraProc_ItemAlmC,"
            If objTransfAlmoxCentralInfo.CodInsProc_ItemAlmC Is Nothing Then erro &= "CodInsProc_ItemAlmC,"

            If erro <> "" Then
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", erro)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Validates first, so invalid input throws before any row is added or changed. With rows
    ''' loaded, FindByPrimaryKey looks for the info's key, and a new row is added only when the view
    ''' ends at EOF. Otherwise the assignments below land on whichever row the view is on after the
    ''' search. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo)
        Try
            ' ----------------------------------------------------------------
            ' Início - Validação dos Parâmetros
            ValidaDados(objTransfAlmoxCentralInfo)
            ' Fim - Validação dos Parâmetros

            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objTransfAlmoxCentralInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The values go through the typed setters, so they reach the row through
            ' MyBase.SetInteger, SetShort and SetString.
            Me.NumSai_ItemAlmC = objTransfAlmoxCentralInfo.NumSai_ItemAlmC
            Me.EmpresaSai_ItemAlmC = objTransfAlmoxCentralInfo.EmpresaSai_ItemAlmC
            Me.Empresa_ItemAlmC = objTransfAlmoxCentralInfo.Empresa_ItemAlmC
            Me.NumProc_ItemAlmC = objTransfAlmoxCentralInfo.NumProc_ItemAlmC
            Me.ObraProc_ItemAlmC = objTransfAlmoxCentralInfo.ObraProc_ItemAlmC
            Me.CodInsProc_ItemAlmC = objTransfAlmoxCentralInfo.CodInsProc_ItemAlmC
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then passes the info to MyBase.Insert. If validation throws, MyBase.Insert is
    ''' not called.
    ''' </summary>
    Public Sub Insert(ByVal objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo)
        Try
            ValidaDados(objTransfAlmoxCentralInfo)
            MyBase.Insert(objTransfAlmoxCentralInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as Insert: validation first, then MyBase.Alter with the same info.
    ''' </summary>
    Public Sub Alter(ByVal objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo)
        Try

            ValidaDados(objTransfAlmoxCentralInfo)
            MyBase.Alter(objTransfAlmoxCentralInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Packs the six key values into a new info and calls the info overload, which runs
    ''' ValidaDELETE again and performs the delete.
    ''' </summary>
    Public Sub Delete(ByVal CodInsProc_ItemAlmC As String, ByVal EmpresaSai_ItemAlmC As Short, ByVal Empresa_ItemAlmC As Short, ByVal NumProc_ItemAlmC As Integer, ByVal NumSai_ItemAlmC As Integer, ByVal ObraProc_ItemAlmC As String)

        Try
            ValidaDELETE(CodInsProc_ItemAlmC, EmpresaSai_ItemAlmC, Empresa_ItemAlmC, NumProc_ItemAlmC, NumSai_ItemAlmC, ObraProc_ItemAlmC)

            Dim objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo = New TransfAlmoxCentralInfo
            objTransfAlmoxCentralInfo.NumSai_ItemAlmC = NumSai_ItemAlmC
            objTransfAlmoxCentralInfo.EmpresaSai_ItemAlmC = EmpresaSai_ItemAlmC
            objTransfAlmoxCentralInfo.Empresa_ItemAlmC = Empresa_ItemAlmC
            objTransfAlmoxCentralInfo.NumProc_ItemAlmC = NumProc_ItemAlmC
            objTransfAlmoxCentralInfo.ObraProc_ItemAlmC = ObraProc_ItemAlmC
            objTransfAlmoxCentralInfo.CodInsProc_ItemAlmC = CodInsProc_ItemAlmC

            Me.Delete(objTransfAlmoxCentralInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo)
        Dim objTransfAlmoxCentral As TransfAlmoxCentral = New TransfAlmoxCentral
        Try

            ValidaDELETE(objTransfAlmoxCentralInfo.CodInsProc_ItemAlmC, objTransfAlmoxCentralInfo.EmpresaSai_ItemAlmC, objTransfAlmoxCentralInfo.Empresa_ItemAlmC, objTransfAlmoxCentralInfo.NumProc_ItemAlmC, objTransfAlmoxCentralInfo.NumSai_ItemAlmC, objTransfAlmoxCentralInfo.ObraProc_ItemAlmC)

            ' The base delete runs first. The rest only keeps the loaded rows in step with it, so
            ' it is skipped when no rows are loaded.
            MyBase.Delete(objTransfAlmoxCentralInfo)

            If (MyBase.RowCount <> 0) Then
                ' The search and removal run between ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro, so the view is put back through RestaurarPosicaoFiltro
                ' after the search.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As TransfAlmoxCentralInfo
                ' FindByPrimaryKey receives a fresh info that carries only the six key values
                ' copied from the argument.
                objInfo = New TransfAlmoxCentralInfo()

                objInfo.NumSai_ItemAlmC = objTransfAlmoxCentralInfo.NumSai_ItemAlmC
                objInfo.EmpresaSai_ItemAlmC = objTransfAlmoxCentralInfo.EmpresaSai_ItemAlmC
                objInfo.Empresa_ItemAlmC = objTransfAlmoxCentralInfo.Empresa_ItemAlmC
                objInfo.NumProc_ItemAlmC = objTransfAlmoxCentralInfo.NumProc_ItemAlmC
                objInfo.ObraProc_ItemAlmC = objTransfAlmoxCentralInfo.ObraProc_ItemAlmC
                objInfo.CodInsProc_ItemAlmC = objTransfAlmoxCentralInfo.CodInsProc_ItemAlmC

                MyBase.FindByPrimaryKey(objInfo)

                ' A row is removed from the view only when the search found one. At EOF nothing
                ' matched, and the view changes only through the restore below.
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the stored position and filter are
                ' always put back inside this branch.
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row's six columns into a new info through the typed getters, the reverse
    ''' of the assignments in AddNew.
    ''' </summary>
    Public Function GetInfoData() As _
            TransfAlmoxCentralInfo

        Dim objTransfAlmoxCentralInfo As TransfAlmoxCentralInfo = New TransfAlmoxCentralInfo
        ' Fields are copied only when the view is at neither BOF nor EOF, that is, when there
        ' is a current row. Otherwise the returned object carries only its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objTransfAlmoxCentralInfo.NumSai_ItemAlmC = Me.NumSai_ItemAlmC
            objTransfAlmoxCentralInfo.EmpresaSai_ItemAlmC = Me.EmpresaSai_ItemAlmC
            objTransfAlmoxCentralInfo.Empresa_ItemAlmC = Me.Empresa_ItemAlmC
            objTransfAlmoxCentralInfo.NumProc_ItemAlmC = Me.NumProc_ItemAlmC
            objTransfAlmoxCentralInfo.ObraProc_ItemAlmC = Me.ObraProc_ItemAlmC
            objTransfAlmoxCentralInfo.CodInsProc_ItemAlmC = Me.CodInsProc_ItemAlmC
        End If

        Return objTransfAlmoxCentralInfo

    End Function

#End Region

End Class
