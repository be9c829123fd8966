' Maps the VinculoNotaVenda table onto a row-cursor entity built on SqlClientEntity. The table is
' keyed on EmpresaNf_Vnv, NumNf_Vnv, NumVen_Vnv and ObraVen_Vnv, and the class gives typed and
' string accessors for its six columns. Loads go through LoadFromSql with parameter declarations
' built by CriaDeclaracaoParametros, and the insert, update and delete commands the base class
' asks for are built from the same Parameters factory. Where, Aggregate and Joins hand out lazily
' created builder objects that write conditions into the shared MyBase.Query; that state grows
' with each new condition until the matching reset is called. The Info-based AddNew, Insert, Alter
' and Delete overloads validate an info object, pass it to the base class and keep the loaded rows
' in step by looking the key up with FindByPrimaryKey.
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract entity for one table. An instance holds the loaded rows and the current-row position
''' read through RowCount, MoveNext and DefaultView, plus the query-builder state that Where,
''' Aggregate and Joins write into.
''' </summary>
Public MustInherit Class _VinculoNotaVenda
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey,
        ' the insert and delete commands, and the table recorded with each where parameter.
        Me.QuerySource = "VinculoNotaVenda"
    End Sub

    Public Overrides Sub AddNew()
        ' Adds a blank row through the base class. The Info overload further down first checks
        ' whether a row with the same key is already loaded.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column of the table. No parameter list is passed because the statement
    ''' has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row matching a full primary key. The four values go into a ListDictionary keyed by
    ''' their Parameters objects. CriaDeclaracaoParametros turns that list into the text placed
    ''' before the SELECT, and GetWherePrimaryKey supplies the condition on the key columns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal EmpresaNf_Vnv As Short, ByVal NumNf_Vnv As Integer, ByVal NumVen_Vnv As Integer, ByVal ObraVen_Vnv As String) As Boolean
        Dim lstParametros As ListDictionary = New ListDictionary
        Dim strWhere As String = ""

        ' A ListDictionary keeps insertion order, so the parameters reach CriaDeclaracaoParametros
        ' as EmpresaNf, NumVen, ObraVen, NumNf. That order differs from GetPrimaryKeyFields.
        lstParametros.Add(Parameters.EmpresaNf_Vnv, EmpresaNf_Vnv)
        lstParametros.Add(Parameters.NumVen_Vnv, NumVen_Vnv)
        lstParametros.Add(Parameters.ObraVen_Vnv, ObraVen_Vnv)
        lstParametros.Add(Parameters.NumNf_Vnv, NumNf_Vnv)

        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' strWhere is still empty here, so strSql ends in "WHERE " and the key condition is joined
        ' on only in the LoadFromSql call below. Moving the next assignment above this line would
        ' put the condition into the text twice.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql & strWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this entity's query. Each column property asks the tear-off
    ''' once and caches the result, so reading the same property again returns the condition already
    ''' registered instead of registering another one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on the first read and kept for the life of the clause. The tear-off holds no
        ''' state besides its link back to this clause.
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
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here builds a new
        ''' WhereParameter and registers it with the entity's query. Reading EmpresaNf_Vnv twice
        ''' therefore gives two separate conditions on that column, which is how a caller can put
        ''' more than one condition on the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property EmpresaNf_Vnv() As WhereParameter
                Get
                    ' Every condition built here starts with Operand.Equal. The column name comes
                    ' from ColumnNames, the typed parameter comes from Parameters, and the query
                    ' records the condition together with the entity's QuerySource.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNf_Vnv, Parameters.EmpresaNf_Vnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_Vnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_Vnv, Parameters.NumVen_Vnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVen_Vnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVen_Vnv, Parameters.ObraVen_Vnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property User_Vnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.User_Vnv, Parameters.User_Vnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Vnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Vnv, Parameters.Data_Vnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNf_Vnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNf_Vnv, Parameters.NumNf_Vnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The only state a tear-off needs: through it the properties reach the owning clause's
            ''' _entity and its Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers the condition through the tear-off. Later reads return the same
        ''' object until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property EmpresaNf_Vnv() As WhereParameter
            Get
                If _EmpresaNf_Vnv_W Is Nothing Then
                    _EmpresaNf_Vnv_W = TearOff.EmpresaNf_Vnv
                End If
                Return _EmpresaNf_Vnv_W
            End Get
        End Property

        Public ReadOnly Property NumVen_Vnv() As WhereParameter
            Get
                If _NumVen_Vnv_W Is Nothing Then
                    _NumVen_Vnv_W = TearOff.NumVen_Vnv
                End If
                Return _NumVen_Vnv_W
            End Get
        End Property

        Public ReadOnly Property ObraVen_Vnv() As WhereParameter
            Get
                If _ObraVen_Vnv_W Is Nothing Then
                    _ObraVen_Vnv_W = TearOff.ObraVen_Vnv
                End If
                Return _ObraVen_Vnv_W
            End Get
        End Property

        Public ReadOnly Property User_Vnv() As WhereParameter
            Get
                If _User_Vnv_W Is Nothing Then
                    _User_Vnv_W = TearOff.User_Vnv
                End If
                Return _User_Vnv_W
            End Get
        End Property

        Public ReadOnly Property Data_Vnv() As WhereParameter
            Get
                If _Data_Vnv_W Is Nothing Then
                    _Data_Vnv_W = TearOff.Data_Vnv
                End If
                Return _Data_Vnv_W
            End Get
        End Property

        Public ReadOnly Property NumNf_Vnv() As WhereParameter
            Get
                If _NumNf_Vnv_W Is Nothing Then
                    _NumNf_Vnv_W = TearOff.NumNf_Vnv
                End If
                Return _NumNf_Vnv_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, all Nothing until first read and set back to Nothing by
        ''' WhereClauseReset.
        ''' </summary>
        Private _EmpresaNf_Vnv_W As WhereParameter = Nothing
        Private _NumVen_Vnv_W As WhereParameter = Nothing
        Private _ObraVen_Vnv_W As WhereParameter = Nothing
        Private _User_Vnv_W As WhereParameter = Nothing
        Private _Data_Vnv_W As WhereParameter = Nothing
        Private _NumNf_Vnv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would leave the old conditions
        ''' in the query, and flushing only the query would leave these properties returning
        ''' conditions that are no longer registered. After the reset, the next property read
        ''' registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _EmpresaNf_Vnv_W = Nothing
            _NumVen_Vnv_W = Nothing
            _ObraVen_Vnv_W = Nothing
            _User_Vnv_W = Nothing
            _Data_Vnv_W = Nothing
            _NumNf_Vnv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition. It is set once in the constructor and
        ''' never changed.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same pattern as WhereClause, but for AggregateParameter objects. No operand or table is
    ''' attached to them, and they are registered with AddAggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily once per AggregateClause, like the where tear-off.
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
        ''' <summary>
        ''' Each property read here creates another AggregateParameter and adds it to the query.
        ''' Reading a column twice therefore registers two aggregates for it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property EmpresaNf_Vnv() As AggregateParameter
                Get
                    ' Only the column name and typed parameter are passed. AddAggregateParameter,
                    ' unlike AddWhereParemeter, receives no QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNf_Vnv, Parameters.EmpresaNf_Vnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_Vnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_Vnv, Parameters.NumVen_Vnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVen_Vnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVen_Vnv, Parameters.ObraVen_Vnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property User_Vnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.User_Vnv, Parameters.User_Vnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Vnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Vnv, Parameters.Data_Vnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNf_Vnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNf_Vnv, Parameters.NumNf_Vnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Link back to the owning clause, used only to reach its _entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read, so repeated reads of the same column do not add further
        ''' aggregates until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property EmpresaNf_Vnv() As AggregateParameter
            Get
                If _EmpresaNf_Vnv_W Is Nothing Then
                    _EmpresaNf_Vnv_W = TearOff.EmpresaNf_Vnv
                End If
                Return _EmpresaNf_Vnv_W
            End Get
        End Property

        Public ReadOnly Property NumVen_Vnv() As AggregateParameter
            Get
                If _NumVen_Vnv_W Is Nothing Then
                    _NumVen_Vnv_W = TearOff.NumVen_Vnv
                End If
                Return _NumVen_Vnv_W
            End Get
        End Property

        Public ReadOnly Property ObraVen_Vnv() As AggregateParameter
            Get
                If _ObraVen_Vnv_W Is Nothing Then
                    _ObraVen_Vnv_W = TearOff.ObraVen_Vnv
                End If
                Return _ObraVen_Vnv_W
            End Get
        End Property

        Public ReadOnly Property User_Vnv() As AggregateParameter
            Get
                If _User_Vnv_W Is Nothing Then
                    _User_Vnv_W = TearOff.User_Vnv
                End If
                Return _User_Vnv_W
            End Get
        End Property

        Public ReadOnly Property Data_Vnv() As AggregateParameter
            Get
                If _Data_Vnv_W Is Nothing Then
                    _Data_Vnv_W = TearOff.Data_Vnv
                End If
                Return _Data_Vnv_W
            End Get
        End Property

        Public ReadOnly Property NumNf_Vnv() As AggregateParameter
            Get
                If _NumNf_Vnv_W Is Nothing Then
                    _NumNf_Vnv_W = TearOff.NumNf_Vnv
                End If
                Return _NumNf_Vnv_W
            End Get
        End Property

        Private _EmpresaNf_Vnv_W As AggregateParameter = Nothing
        Private _NumVen_Vnv_W As AggregateParameter = Nothing
        Private _ObraVen_Vnv_W As AggregateParameter = Nothing
        Private _User_Vnv_W As AggregateParameter = Nothing
        Private _Data_Vnv_W As AggregateParameter = Nothing
        Private _NumNf_Vnv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the query, so the next read
        ''' registers new ones. Where conditions are not touched by this reset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _EmpresaNf_Vnv_W = Nothing
            _NumVen_Vnv_W = Nothing
            _ObraVen_Vnv_W = Nothing
            _User_Vnv_W = Nothing
            _Data_Vnv_W = Nothing
            _NumNf_Vnv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query collects the aggregates. It is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter taken from the query's join list. The wrapper holds no entity
    ''' reference: conditions and result columns go straight into the wrapped JoinParameter, and
    ''' JoinsProxy builds a fresh wrapper on every indexer read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "JoinCondition Tearoff"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property here first looks its column name
        ''' up in JoinConditions and returns the existing condition. Repeated reads therefore never
        ''' add a second condition for that column, even through different JoinClause wrappers of
        ''' the same JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property EmpresaNf_Vnv() As JoinCondition
                Get
                    Dim NomeParametro As String = "EmpresaNf_Vnv"
                    If _clause.JoinConditions.ContainsKey(NomeParametro) Then
                        Return _clause.JoinConditions(NomeParametro)
                    End If

                    ' The key is the bare column name, which is the same key AddJoinCondition
                    ' below uses when no FromJoinClause is given. A condition created by either
                    ' path is found by the other, and whichever path creates it first decides its
                    ' arguments: this path passes the table name last, AddJoinCondition passes
                    ' Nothing.
                    Dim where As JoinCondition = New JoinCondition(NomeParametro, Parameters.EmpresaNf_Vnv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVenda")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_Vnv() As JoinCondition
                Get
                    Dim NomeParametro As String = "NumVen_Vnv"
                    If _clause.JoinConditions.ContainsKey(NomeParametro) Then
                        Return _clause.JoinConditions(NomeParametro)
                    End If

                    Dim where As JoinCondition = New JoinCondition(NomeParametro, Parameters.NumVen_Vnv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVenda")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVen_Vnv() As JoinCondition
                Get
                    Dim NomeParametro As String = "ObraVen_Vnv"
                    If _clause.JoinConditions.ContainsKey(NomeParametro) Then
                        Return _clause.JoinConditions(NomeParametro)
                    End If

                    Dim where As JoinCondition = New JoinCondition(NomeParametro, Parameters.ObraVen_Vnv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVenda")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property User_Vnv() As JoinCondition
                Get
                    Dim NomeParametro As String = "User_Vnv"
                    If _clause.JoinConditions.ContainsKey(NomeParametro) Then
                        Return _clause.JoinConditions(NomeParametro)
                    End If

                    Dim where As JoinCondition = New JoinCondition(NomeParametro, Parameters.User_Vnv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVenda")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_Vnv() As JoinCondition
                Get
                    Dim NomeParametro As String = "Data_Vnv"
                    If _clause.JoinConditions.ContainsKey(NomeParametro) Then
                        Return _clause.JoinConditions(NomeParametro)
                    End If

                    Dim where As JoinCondition = New JoinCondition(NomeParametro, Parameters.Data_Vnv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVenda")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNf_Vnv() As JoinCondition
                Get
                    Dim NomeParametro As String = "NumNf_Vnv"
                    If _clause.JoinConditions.ContainsKey(NomeParametro) Then
                        Return _clause.JoinConditions(NomeParametro)
                    End If

                    Dim where As JoinCondition = New JoinCondition(NomeParametro, Parameters.NumNf_Vnv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoNotaVenda")
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The shared JoinParameter whose JoinConditions dictionary holds the conditions, keyed
            ''' by column name.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Passes the column name to AddResultColumnFromJoinedTable on the wrapped join.
        ''' ClearResultColumn below removes all of them again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This removes every condition of the join, including those added through the
        ''' tear-off. The cached condition fields of this wrapper are reset to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _EmpresaNf_Vnv_J = Nothing
            _NumVen_Vnv_J = Nothing
            _ObraVen_Vnv_J = Nothing
            _User_Vnv_J = Nothing
            _Data_Vnv_J = Nothing
            _NumNf_Vnv_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for ColumnParameter and creates it only when its key is absent.
        ''' Without FromJoinClause the key is the parameter name with '@' removed; with one, the key
        ''' is qualified by that join's JoinedAlias. Example: Parameters.NumNf_Vnv with a
        ''' FromJoinClause whose alias is N gives the key [N].[NumNf_Vnv], and with Nothing the key
        ''' is NumNf_Vnv. When an existing condition is returned, the Operand argument is not
        ''' applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JC As JoinCondition
            Dim Chave As String
            If FromJoinClause Is Nothing Then
                Chave = ColumnParameter.Name.Replace("@", "")
            Else
                Chave = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(Chave) Then
                JC = Me._joinparameter.JoinConditions(Chave)
            Else

                JC = New JoinCondition(Chave, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JC)
            End If
            Return JC
        End Function

        ''' <summary>
        ''' Created once per wrapper, around the same JoinParameter this wrapper holds.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This cache lives only as long as the wrapper, because JoinsProxy returns a new
        ''' JoinClause on each read. The tear-off's key lookup is what stops a second wrapper from
        ''' duplicating the condition.
        ''' </summary>
        Public ReadOnly Property EmpresaNf_Vnv() As JoinCondition
            Get
                If _EmpresaNf_Vnv_J Is Nothing Then
                    _EmpresaNf_Vnv_J = TearOff.EmpresaNf_Vnv
                End If
                Return _EmpresaNf_Vnv_J
            End Get
        End Property

        Public ReadOnly Property NumVen_Vnv() As JoinCondition
            Get
                If _NumVen_Vnv_J Is Nothing Then
                    _NumVen_Vnv_J = TearOff.NumVen_Vnv
                End If
                Return _NumVen_Vnv_J
            End Get
        End Property

        Public ReadOnly Property ObraVen_Vnv() As JoinCondition
            Get
                If _ObraVen_Vnv_J Is Nothing Then
                    _ObraVen_Vnv_J = TearOff.ObraVen_Vnv
                End If
                Return _ObraVen_Vnv_J
            End Get
        End Property

        Public ReadOnly Property User_Vnv() As JoinCondition
            Get
                If _User_Vnv_J Is Nothing Then
                    _User_Vnv_J = TearOff.User_Vnv
                End If
                Return _User_Vnv_J
            End Get
        End Property

        Public ReadOnly Property Data_Vnv() As JoinCondition
            Get
                If _Data_Vnv_J Is Nothing Then
                    _Data_Vnv_J = TearOff.Data_Vnv
                End If
                Return _Data_Vnv_J
            End Get
        End Property

        Public ReadOnly Property NumNf_Vnv() As JoinCondition
            Get
                If _NumNf_Vnv_J Is Nothing Then
                    _NumNf_Vnv_J = TearOff.NumNf_Vnv
                End If
                Return _NumNf_Vnv_J
            End Get
        End Property

        ''' <summary>
        ''' Set on first read of the matching property and reset to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _EmpresaNf_Vnv_J As JoinCondition = Nothing
        Private _NumVen_Vnv_J As JoinCondition = Nothing
        Private _ObraVen_Vnv_J As JoinCondition = Nothing
        Private _User_Vnv_J As JoinCondition = Nothing
        Private _Data_Vnv_J As JoinCondition = Nothing
        Private _NumNf_Vnv_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join stored in the query's join list. Every method of this wrapper reads or changes
        ''' it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the typed parameter of each column. Every read calls CriaADODBAParameter again;
    ''' nothing is stored in this class. The names carry an '@' prefix, which GetInsertCommand and
    ''' AddJoinCondition strip to get the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property EmpresaNf_Vnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNf_Vnv", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVen_Vnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVen_Vnv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraVen_Vnv As Parameter
            Get
                ' ObraVen_Vnv is VarChar with size 5 and User_Vnv is VarChar with size 8. The
                ' SmallInt, Int and DateTime parameters all pass 0 as size.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraVen_Vnv", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property User_Vnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@User_Vnv", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Data_Vnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_Vnv", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNf_Vnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNf_Vnv", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column-name constants used by the typed properties, IsColumnNull, SetColumnNull and the
    ''' where and aggregate builders. The class is hidden from COM; COM clients use
    ''' VinculoNotaVendaColumnNames instead.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const EmpresaNf_Vnv As String = "EmpresaNf_Vnv"
        Public Const NumVen_Vnv As String = "NumVen_Vnv"
        Public Const ObraVen_Vnv As String = "ObraVen_Vnv"
        Public Const User_Vnv As String = "User_Vnv"
        Public Const Data_Vnv As String = "Data_Vnv"
        Public Const NumNf_Vnv As String = "NumNf_Vnv"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property passes the column's slot in fields, together with the column name, to
    ''' GetField and converts with the matching Get or Set helper of the base class. What a null
    ''' column yields is left to those helpers; the s_ properties below test IsColumnNull before
    ''' converting.
    ''' </summary>
    Public Overridable Property EmpresaNf_Vnv As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaNf_Vnv, ColumnNames.EmpresaNf_Vnv))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaNf_Vnv, ColumnNames.EmpresaNf_Vnv), Value)
        End Set
    End Property

    Public Overridable Property NumVen_Vnv As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_Vnv, ColumnNames.NumVen_Vnv))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVen_Vnv, ColumnNames.NumVen_Vnv), Value)
        End Set
    End Property

    Public Overridable Property ObraVen_Vnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraVen_Vnv, ColumnNames.ObraVen_Vnv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraVen_Vnv, ColumnNames.ObraVen_Vnv), Value)
        End Set
    End Property

    Public Overridable Property User_Vnv As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.User_Vnv, ColumnNames.User_Vnv))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.User_Vnv, ColumnNames.User_Vnv), Value)
        End Set
    End Property

    Public Overridable Property Data_Vnv As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Vnv, ColumnNames.Data_Vnv))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_Vnv, ColumnNames.Data_Vnv), Value)
        End Set
    End Property

    Public Overridable Property NumNf_Vnv As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNf_Vnv, ColumnNames.NumNf_Vnv))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumNf_Vnv, ColumnNames.NumNf_Vnv), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. A null column reads as an empty string, and assigning an empty
    ''' string sets the column null. VB's = operator treats Nothing as equal to String.Empty, so
    ''' assigning Nothing also nulls it. Any other text is converted by SetShortAsString and stored
    ''' through the typed EmpresaNf_Vnv property.
    ''' </summary>
    Public Overridable Property s_EmpresaNf_Vnv As String
        Get
            If (Me.IsColumnNull(ColumnNames.EmpresaNf_Vnv)) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(fields.EmpresaNf_Vnv, ColumnNames.EmpresaNf_Vnv))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.EmpresaNf_Vnv)
            Else
                Me.EmpresaNf_Vnv = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_EmpresaNf_Vnv, with the integer conversion helpers
    ''' of the base class.
    ''' </summary>
    Public Overridable Property s_NumVen_Vnv As String
        Get
            If (Me.IsColumnNull(ColumnNames.NumVen_Vnv)) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(fields.NumVen_Vnv, ColumnNames.NumVen_Vnv))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumVen_Vnv)
            Else
                Me.NumVen_Vnv = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because an empty value always maps to null, this property cannot store a non-null empty
    ''' string. The typed ObraVen_Vnv property is the only way to do that.
    ''' </summary>
    Public Overridable Property s_ObraVen_Vnv As String
        Get
            If (Me.IsColumnNull(ColumnNames.ObraVen_Vnv)) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.ObraVen_Vnv, ColumnNames.ObraVen_Vnv))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ObraVen_Vnv)
            Else
                Me.ObraVen_Vnv = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_User_Vnv As String
        Get
            If (Me.IsColumnNull(ColumnNames.User_Vnv)) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.User_Vnv, ColumnNames.User_Vnv))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.User_Vnv)
            Else
                Me.User_Vnv = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is converted in both directions by GetDateTimeAsString and SetDateTimeAsString, so
    ''' the format read and accepted is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_Data_Vnv As String
        Get
            If (Me.IsColumnNull(ColumnNames.Data_Vnv)) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(fields.Data_Vnv, ColumnNames.Data_Vnv))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Data_Vnv)
            Else
                Me.Data_Vnv = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_NumVen_Vnv. Empty or Nothing nulls the column, and other text goes through
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumNf_Vnv As String
        Get
            If (Me.IsColumnNull(ColumnNames.NumNf_Vnv)) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(fields.NumNf_Vnv, ColumnNames.NumNf_Vnv))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumNf_Vnv)
            Else
                Me.NumNf_Vnv = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity and bound to Me, so every condition from it goes into this entity's
    ''' own Query.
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
    ''' Lazily created like Where and bound to this entity's Query for aggregate parameters.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Entities Control"

    ''' <summary>
    ''' The Static local keeps one VinculoNotaVendaColumnNames per entity instance. It is created on
    ''' the first call and returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As VinculoNotaVendaColumnNames
        Static objColumnNames As VinculoNotaVendaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New VinculoNotaVendaColumnNames
        End If
        Return objColumnNames
    End Function

#End Region

#Region "Struct MyDyNamic"

    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass each slot, with its column name,
    ''' to GetField; the class is private, and no code in this class assigns the slots.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Plain holder with one get/set property per column and no logic of its own.
    ''' </summary>
    Private Class MyFields

        Private _EmpresaNf_Vnv As Field
        Private _NumVen_Vnv As Field
        Private _ObraVen_Vnv As Field
        Private _User_Vnv As Field
        Private _Data_Vnv As Field
        Private _NumNf_Vnv As Field

        Public Property EmpresaNf_Vnv As Field
            Get
                Return _EmpresaNf_Vnv
            End Get
            Set(ByVal Value As Field)
                _EmpresaNf_Vnv = Value
            End Set
        End Property

        Public Property NumVen_Vnv As Field
            Get
                Return _NumVen_Vnv
            End Get
            Set(ByVal Value As Field)
                _NumVen_Vnv = Value
            End Set
        End Property

        Public Property ObraVen_Vnv As Field
            Get
                Return _ObraVen_Vnv
            End Get
            Set(ByVal Value As Field)
                _ObraVen_Vnv = Value
            End Set
        End Property

        Public Property User_Vnv As Field
            Get
                Return _User_Vnv
            End Get
            Set(ByVal Value As Field)
                _User_Vnv = Value
            End Set
        End Property

        Public Property Data_Vnv As Field
            Get
                Return _Data_Vnv
            End Get
            Set(ByVal Value As Field)
                _Data_Vnv = Value
            End Set
        End Property

        Public Property NumNf_Vnv As Field
            Get
                Return _NumNf_Vnv
            End Get
            Set(ByVal Value As Field)
                _NumNf_Vnv = Value
            End Set
        End Property

    End Class

#End Region

#Region "Insert, Update, Delete, Load, and Query Methods"

    ''' <summary>
    ''' Builds a positional INSERT over all six columns from the parameters that CreateParameters
    ''' appends. Column names are the parameter names without '@', so the column list and the
    ''' placeholders follow the parameter order:
    ''' [EmpresaNf_Vnv],[NumVen_Vnv],[ObraVen_Vnv],[User_Vnv],[Data_Vnv],[NumNf_Vnv] against
    ''' ?,?,?,?,?,?.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim sqlInsert As StringBuilder = New StringBuilder
        Dim sqlVariables As StringBuilder = New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            sqlInsert.Append("[")
            sqlInsert.Append(p.Name.Replace("@", ""))
            sqlInsert.Append("],")
            sqlVariables.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both builders. That needs at least
        ' one parameter, which CreateParameters provides with six.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlVariables.ToString(0, sqlVariables.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same six parameters as the insert. The statement text comes from the base class's
    ''' GetSQLUpdate, which receives that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the four key columns, puts the declaration text built from them first, and then
    ''' deletes by the key condition from GetWherePrimaryKey. User_Vnv and Data_Vnv play no part in
    ''' choosing the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As StringBuilder = New StringBuilder

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.EmpresaNf_Vnv)
        cmd.Parameters.Append(Parameters.NumVen_Vnv)
        cmd.Parameters.Append(Parameters.ObraVen_Vnv)
        cmd.Parameters.Append(Parameters.NumNf_Vnv)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Both the insert and the update read this collection, and the insert derives its column list
    ''' and placeholders from it. A new column therefore needs its parameter added here and in
    ''' Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.EmpresaNf_Vnv)
        cmd.Parameters.Append(Parameters.NumVen_Vnv)
        cmd.Parameters.Append(Parameters.ObraVen_Vnv)
        cmd.Parameters.Append(Parameters.User_Vnv)
        cmd.Parameters.Append(Parameters.Data_Vnv)
        cmd.Parameters.Append(Parameters.NumNf_Vnv)

    End Sub

    ''' <summary>
    ''' The four key column names given to the base class. User_Vnv and Data_Vnv are the only
    ''' non-key columns, and LoadByPrimaryKey, GetDeleteCommand and both Delete overloads use these
    ''' same four keys.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"EmpresaNf_Vnv", "NumNf_Vnv", "NumVen_Vnv", "ObraVen_Vnv"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With 5
    ''' rows, Index 3 takes three MoveNext calls and lands on the fourth row. Index 0 or a
    ''' negative index stays on the first row. Index of RowCount or more steps to the last
    ''' row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        If (Index >= RowCount) Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next i
        Else
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created on first read and registered with the query once through SetJoins. Later reads
    ''' return the same proxy, so joins added through it stay part of this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The default indexer returns a new JoinClause around the JoinParameter stored under the
    ''' alias, or Nothing when the alias is absent. Callers must check for Nothing before reading
    ''' conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each call wraps afresh, so two reads with the same alias give different JoinClause
        ''' objects over one JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Join(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Runs the not-null check. AddNew, Insert and Alter call it before touching any data, so an
    ''' invalid info stops them before any change.
    ''' </summary>
    Private Sub ValidaDados(objVinculoNotaVendaInfo As VinculoNotaVendaInfo)

        Try
            ValidaDadosNotNull(objVinculoNotaVendaInfo)
        Catch nrEx As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(EmpresaNf_Vnv As Int16, NumNf_Vnv As Int32, NumVen_Vnv As Int32, ObraVen_Vnv As String)


    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing into a list where each name ends
    ''' with a comma, and throws ExceptionValoresInvalidos when the list is not empty. Only
    ''' ObraVen_Vnv is checked here. With ObraVen_Vnv Nothing, the list passed is "ObraVen_Vnv,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVinculoNotaVendaInfo As VinculoNotaVendaInfo)

        Dim strListaCampos As String = ""

        Try

            If objVinculoNotaVendaInfo.ObraVen_Vnv Is Nothing Then strListaCampos = strListaCampos & "ObraVen_Vnv,"

            If Not strListaCampos = "" Then Throw New ExceptionValoresInvalidos("", strListaCampos)

        Catch nrEx As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fills a row with the info values; nothing here sends it to the database. After validation, a
    ''' non-empty row set is searched with FindByPrimaryKey, and a new row is added only when the
    ''' search leaves the view at EOF. Otherwise the assignments below overwrite the row the search
    ''' left current. An empty row set always gets a new row.
    ''' </summary>
    Public Overloads Sub AddNew(objVinculoNotaVendaInfo As VinculoNotaVendaInfo)

        Try
            ValidaDados(objVinculoNotaVendaInfo)

            'Verificação para ver se a tabela não esta vazia.
            If RowCount <> 0 Then

                FindByPrimaryKey(objVinculoNotaVendaInfo)

                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            EmpresaNf_Vnv = objVinculoNotaVendaInfo.EmpresaNf_Vnv
            NumVen_Vnv = objVinculoNotaVendaInfo.NumVen_Vnv
            ObraVen_Vnv = objVinculoNotaVendaInfo.ObraVen_Vnv
            ' The null state of the two non-key columns is carried over explicitly. A null
            ' User_Vnv or Data_Vnv in the info becomes a null column here instead of being read
            ' through the typed property.
            If objVinculoNotaVendaInfo.IsColumnNull(objVinculoNotaVendaInfo.ColumnNames().User_Vnv) Then
                Me.SetColumnNull(objVinculoNotaVendaInfo.ColumnNames().User_Vnv)
            Else
                User_Vnv = objVinculoNotaVendaInfo.User_Vnv
            End If
            If objVinculoNotaVendaInfo.IsColumnNull(objVinculoNotaVendaInfo.ColumnNames().Data_Vnv) Then
                Me.SetColumnNull(objVinculoNotaVendaInfo.ColumnNames().Data_Vnv)
            Else
                Data_Vnv = objVinculoNotaVendaInfo.Data_Vnv
            End If
            NumNf_Vnv = objVinculoNotaVendaInfo.NumNf_Vnv

        Catch nrEx As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the info to the base Insert. This method does not change the loaded
    ''' rows itself.
    ''' </summary>
    Public Overloads Sub Insert(objVinculoNotaVendaInfo As VinculoNotaVendaInfo)

        Try
            ValidaDados(objVinculoNotaVendaInfo)
            MyBase.Insert(objVinculoNotaVendaInfo)

        Catch nrEx As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the info to the base Alter. Like Insert, it leaves the loaded rows to
    ''' the base class.
    ''' </summary>
    Public Overloads Sub Alter(objVinculoNotaVendaInfo As VinculoNotaVendaInfo)

        Try
            ValidaDados(objVinculoNotaVendaInfo)
            MyBase.Alter(objVinculoNotaVendaInfo)

        Catch nrEx As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info holding only the four key values and delegates to the info overload, so both
    ''' Delete overloads share one path.
    ''' </summary>
    Public Overloads Sub Delete(EmpresaNf_Vnv As Int16, NumNf_Vnv As Int32, NumVen_Vnv As Int32, ObraVen_Vnv As String)

        Try

            ValidaDELETE(EmpresaNf_Vnv, NumNf_Vnv, NumVen_Vnv, ObraVen_Vnv)

            Dim objVinculoNotaVendaInfo As VinculoNotaVendaInfo = New VinculoNotaVendaInfo

            objVinculoNotaVendaInfo.EmpresaNf_Vnv = EmpresaNf_Vnv
            objVinculoNotaVendaInfo.NumVen_Vnv = NumVen_Vnv
            objVinculoNotaVendaInfo.ObraVen_Vnv = ObraVen_Vnv
            objVinculoNotaVendaInfo.NumNf_Vnv = NumNf_Vnv
            Delete(objVinculoNotaVendaInfo)

        Catch nrEx As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same key from the loaded rows so they
    ''' match. The local lookup runs only when rows are loaded. If no row matches, nothing local is
    ''' removed.
    ''' </summary>
    Public Overloads Sub Delete(objVinculoNotaVendaInfo As VinculoNotaVendaInfo)

        Dim objVinculoNotaVenda As New VinculoNotaVenda

        Try

            ValidaDELETE(objVinculoNotaVendaInfo.EmpresaNf_Vnv, objVinculoNotaVendaInfo.NumNf_Vnv, objVinculoNotaVendaInfo.NumVen_Vnv, objVinculoNotaVendaInfo.ObraVen_Vnv)

            MyBase.Delete(objVinculoNotaVendaInfo)

            'Verificação para ver se a tabela não esta vazia.
            If RowCount <> 0 Then

                ' FindByPrimaryKey is followed by a DefaultView.EOF check, so it changes the
                ' view's position. It sits between ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro, and the restore call runs whether or not a row was
                ' found, but not if an exception is thrown before it.
                ArmazenarPosicaoEFiltro()

                ' A separate info carrying only the four key values is used for the search, so the
                ' caller's info object is left as it was.
                Dim objVinculoNotaVendaInfoFindBy As New VinculoNotaVendaInfo

                objVinculoNotaVendaInfoFindBy.EmpresaNf_Vnv = objVinculoNotaVendaInfo.EmpresaNf_Vnv
                objVinculoNotaVendaInfoFindBy.NumVen_Vnv = objVinculoNotaVendaInfo.NumVen_Vnv
                objVinculoNotaVendaInfoFindBy.ObraVen_Vnv = objVinculoNotaVendaInfo.ObraVen_Vnv
                objVinculoNotaVendaInfoFindBy.NumNf_Vnv = objVinculoNotaVendaInfo.NumNf_Vnv
                FindByPrimaryKey(objVinculoNotaVendaInfoFindBy)

                If Not DefaultView.EOF Then

                    ' Both the delete and the accept use adAffectCurrent, so they apply only to
                    ' the row the search left current.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                RestaurarPosicaoFiltro()

            End If

        Catch nrEx As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The key columns are copied directly, but
    ''' User_Vnv and Data_Vnv are copied only when not null, so a null column leaves the info's own
    ''' value for that column unset.
    ''' </summary>
    Public Function GetInfoData() As VinculoNotaVendaInfo

        Dim objVinculoNotaVendaInfo As VinculoNotaVendaInfo = New VinculoNotaVendaInfo

        ' The condition is false when EOF or BOF is set, that is when there is no current
        ' row. In that case an empty info object is returned.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

            objVinculoNotaVendaInfo.EmpresaNf_Vnv = EmpresaNf_Vnv
            objVinculoNotaVendaInfo.NumVen_Vnv = NumVen_Vnv
            objVinculoNotaVendaInfo.ObraVen_Vnv = ObraVen_Vnv
            If Not Me.IsColumnNull(ColumnNames.User_Vnv) Then
                objVinculoNotaVendaInfo.User_Vnv = User_Vnv
            End If
            If Not Me.IsColumnNull(ColumnNames.Data_Vnv) Then
                objVinculoNotaVendaInfo.Data_Vnv = Data_Vnv
            End If
            objVinculoNotaVendaInfo.NumNf_Vnv = NumNf_Vnv

        End If

        Return objVinculoNotaVendaInfo

    End Function


#End Region

#Region "VinculoNotaVendaColumnNames COM class"

    ''' <summary>
    ''' COM-exposed counterpart of ColumnNames: instance properties returning the same six strings,
    ''' reached through ColumnNamesCOM. A renamed column must change here as well as in ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class VinculoNotaVendaColumnNames

#Region "Property's names"

        Public ReadOnly Property EmpresaNf_Vnv As String
            Get
                Return "EmpresaNf_Vnv"
            End Get

        End Property

        Public ReadOnly Property NumVen_Vnv As String
            Get
                Return "NumVen_Vnv"
            End Get

        End Property

        Public ReadOnly Property ObraVen_Vnv As String
            Get
                Return "ObraVen_Vnv"
            End Get

        End Property

        Public ReadOnly Property User_Vnv As String
            Get
                Return "User_Vnv"
            End Get

        End Property

        Public ReadOnly Property Data_Vnv As String
            Get
                Return "Data_Vnv"
            End Get

        End Property

        Public ReadOnly Property NumNf_Vnv As String
            Get
                Return "NumNf_Vnv"
            End Get

        End Property


#End Region

    End Class
#End Region

End Class
