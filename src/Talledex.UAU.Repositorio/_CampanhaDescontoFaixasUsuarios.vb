' Maps rows of the CampanhaDescontoFaixasUsuarios table, keyed by two numbers and a user string,
' onto an ADO-based entity. Typed and string-form properties read and write the current row's
' fields. The Parameters class supplies the ADO parameter definitions that loads, commands and
' query builders all reuse. Where, Aggregate and Joins lazily create builders that register
' parameters on the base Query object, so reading their properties has side effects until the
' matching reset. The methods that take an info object validate it and then delegate to the base
' class, and Delete also removes the matching row from the locally loaded set while keeping the
' caller's position and filter.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Collections.Specialized

Public MustInherit Class _CampanhaDescontoFaixasUsuarios
    Inherits SqlClientEntity
    Public Sub New()
        ' QuerySource is the table name placed into every SQL string built below (LoadAll,
        ' LoadByPrimaryKey, insert, delete) and passed to each where parameter, so changing it
        ' retargets all of them together.
        Me.QuerySource = "CampanhaDescontoFaixasUsuarios"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        ' No parameters are passed and the command is plain text, so this loads every column of
        ' every row in the table.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The arguments arrive as NumCdf, NumCd, Usuario but are added to the dictionary as NumCd,
    ''' NumCdf, Usuario, which is the same order that CreateParameters uses.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCdf_cdfu As Long, ByVal NumCd_cdfu As Integer, ByVal Usuario_cdfu As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        parameters.Add(_CampanhaDescontoFaixasUsuarios.Parameters.NumCd_cdfu, NumCd_cdfu)
        parameters.Add(_CampanhaDescontoFaixasUsuarios.Parameters.NumCdf_cdfu, NumCdf_cdfu)
        parameters.Add(_CampanhaDescontoFaixasUsuarios.Parameters.Usuario_cdfu, Usuario_cdfu)
        ' CriaDeclaracaoParametros turns the three parameters into declaration text that is
        ' prefixed to the SELECT, so the key condition can refer to them by their @ names.
        Dim strDeclaracoes As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWhere is still empty at this point, so this line ends with the bare WHERE keyword.
        ' The key condition from GetWherePrimaryKey is only appended in the LoadFromSql call,
        ' which gives declarations + SELECT ... WHERE + condition.
        strDeclaracoes += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strDeclaracoes + strWhere, parameters, CommandTypeEnum.adCmdText)

    End Function

    Private fj As CampanhaDescontoFaixasUsuariosColumnNames
    ''' <summary>
    ''' Creates the column-name object once and keeps it in fj, so later calls return the same
    ''' instance. ColumnNames holds constants and is ComVisible(False), so this instance-based copy
    ''' exposes the same names to COM clients.
    ''' </summary>
    Public Function ColumnNamesCOM() As CampanhaDescontoFaixasUsuariosColumnNames
        If (fj Is Nothing) Then
            fj = New CampanhaDescontoFaixasUsuariosColumnNames()
        End If
        Return fj
    End Function

    ''' <summary>
    ''' Each typed accessor passes its MyFields slot and the literal column name to GetField, then
    ''' reads or writes through it. This means the entity must have a current row.
    ''' </summary>
    Public Overridable Property NumCd_cdfu() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.m_fields.NumCd_cdfu, "NumCd_cdfu"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.m_fields.NumCd_cdfu, "NumCd_cdfu"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumCdf_cdfu is a Long, which matches the BigInt parameter declared for it in Parameters.
    ''' </summary>
    Public Overridable Property NumCdf_cdfu() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.m_fields.NumCdf_cdfu, "NumCdf_cdfu"))

        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.m_fields.NumCdf_cdfu, "NumCdf_cdfu"), Value)
        End Set
    End Property

    Public Overridable Property Usuario_cdfu() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.m_fields.Usuario_cdfu, "Usuario_cdfu"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.m_fields.Usuario_cdfu, "Usuario_cdfu"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of NumCd_cdfu: a database null reads as an empty string, and assigning an empty
    ''' string sets the column to null. Any other text, such as "42", is converted by
    ''' SetIntegerAsString and then stored through the typed setter.
    ''' </summary>
    Public Overridable Property s_NumCd_cdfu() As String
        Get
            If IsColumnNull("NumCd_cdfu") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.m_fields.NumCd_cdfu, "NumCd_cdfu"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCd_cdfu")
            Else
                NumCd_cdfu = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null-to-empty rule as s_NumCd_cdfu. A non-empty value goes through
    ''' SetLongAsString before the Long setter.
    ''' </summary>
    Public Overridable Property s_NumCdf_cdfu() As String
        Get
            If IsColumnNull("NumCdf_cdfu") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(Me.m_fields.NumCdf_cdfu, "NumCdf_cdfu"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCdf_cdfu")
            Else
                NumCdf_cdfu = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because an empty string is turned into null here, an empty user name cannot be stored
    ''' through this property. Only a non-empty value such as "abc" reaches Usuario_cdfu.
    ''' </summary>
    Public Overridable Property s_Usuario_cdfu() As String
        Get
            If IsColumnNull("Usuario_cdfu") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.Usuario_cdfu, "Usuario_cdfu"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Usuario_cdfu")
            Else
                Usuario_cdfu = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each access. The types are Int, BigInt and
    ''' VarChar with size 8, and size 0 is given for the numeric ones. The @ prefix of each name is
    ''' stripped elsewhere to recover the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumCd_cdfu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCd_cdfu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCdf_cdfu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCdf_cdfu", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_cdfu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Usuario_cdfu", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds the same three names as ColumnNames, but as instance properties on a COM-exposed
    ''' class. It is reached through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class CampanhaDescontoFaixasUsuariosColumnNames
        Public Sub New()
        End Sub

        Public ReadOnly Property NumCd_cdfu() As String
            Get
                Return "NumCd_cdfu"
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfu() As String
            Get
                Return "NumCdf_cdfu"
            End Get
        End Property

        Public ReadOnly Property Usuario_cdfu() As String
            Get
                Return "Usuario_cdfu"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the column keys used by the where, aggregate and join builders and by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumCd_cdfu As String = "NumCd_cdfu"
        Public Const NumCdf_cdfu As String = "NumCdf_cdfu"
        Public Const Usuario_cdfu As String = "Usuario_cdfu"

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. The typed property accessors hand these slots to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
        Public Property NumCd_cdfu() As Field
            Get
                Return Me._NumCd_cdfu
            End Get
            Set(ByVal Value As Field)
                Me._NumCd_cdfu = Value
            End Set
        End Property
        Public Property NumCdf_cdfu() As Field
            Get
                Return Me._NumCdf_cdfu
            End Get
            Set(ByVal Value As Field)
                Me._NumCdf_cdfu = Value
            End Set
        End Property
        Public Property Usuario_cdfu() As Field
            Get
                Return Me._Usuario_cdfu
            End Get
            Set(ByVal Value As Field)
                Me._Usuario_cdfu = Value
            End Set
        End Property

        Private _NumCd_cdfu As Field
        Private _NumCdf_cdfu As Field
        Private _Usuario_cdfu As Field

    End Class

    ''' <summary>
    ''' Creates the where builder once, bound to this entity. Every later access returns the same
    ''' instance, so its cached parameters survive between calls.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Uses the same lazy, single-instance pattern as Where, this time for aggregate parameters.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per WhereClause and holds only a reference back to
        ''' the clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates a new Equal parameter and registers it on the entity's Query under
            ''' QuerySource. For example, reading TearOff.NumCd_cdfu twice adds two separate
            ''' conditions on the same column.
            ''' </summary>
            Public ReadOnly Property NumCd_cdfu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cdfu, Parameters.NumCd_cdfu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCdf_cdfu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCdf_cdfu, Parameters.NumCdf_cdfu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usuario_cdfu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_cdfu, Parameters.Usuario_cdfu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off parameter, so reading Where.NumCd_cdfu twice registers one
        ''' condition and returns the same object both times.
        ''' </summary>
        Public ReadOnly Property NumCd_cdfu() As WhereParameter
            Get
                If Me._NumCd_cdfu_W Is Nothing Then
                    Me._NumCd_cdfu_W = TearOff.NumCd_cdfu
                End If
                Return Me._NumCd_cdfu_W
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfu() As WhereParameter
            Get
                If Me._NumCdf_cdfu_W Is Nothing Then
                    Me._NumCdf_cdfu_W = TearOff.NumCdf_cdfu
                End If
                Return Me._NumCdf_cdfu_W
            End Get
        End Property

        Public ReadOnly Property Usuario_cdfu() As WhereParameter
            Get
                If Me._Usuario_cdfu_W Is Nothing Then
                    Me._Usuario_cdfu_W = TearOff.Usuario_cdfu
                End If
                Return Me._Usuario_cdfu_W
            End Get
        End Property

        Private _NumCd_cdfu_W As WhereParameter = Nothing
        Private _NumCdf_cdfu_W As WhereParameter = Nothing
        Private _Usuario_cdfu_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the three cached parameters together with the Query's where list. Clearing only
        ''' one of them would leave cached properties returning parameters that are no longer
        ''' registered, or leave old conditions on the next query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumCd_cdfu_W = Nothing
            Me._NumCdf_cdfu_W = Nothing
            Me._Usuario_cdfu_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Mirrors WhereClause: properties create AggregateParameter objects and register them
        ''' through AddAggregateParameter. No operand is involved.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read adds a new aggregate parameter to the Query. The cached properties on
            ''' AggregateClause below prevent those duplicates.
            ''' </summary>
            Public ReadOnly Property NumCd_cdfu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cdfu, Parameters.NumCd_cdfu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCdf_cdfu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCdf_cdfu, Parameters.NumCdf_cdfu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usuario_cdfu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_cdfu, Parameters.Usuario_cdfu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the parameter through TearOff, and later reads return that same
        ''' object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumCd_cdfu() As AggregateParameter
            Get
                If Me._NumCd_cdfu_W Is Nothing Then
                    Me._NumCd_cdfu_W = TearOff.NumCd_cdfu
                End If
                Return Me._NumCd_cdfu_W
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfu() As AggregateParameter
            Get
                If Me._NumCdf_cdfu_W Is Nothing Then
                    Me._NumCdf_cdfu_W = TearOff.NumCdf_cdfu
                End If
                Return Me._NumCdf_cdfu_W
            End Get
        End Property

        Public ReadOnly Property Usuario_cdfu() As AggregateParameter
            Get
                If Me._Usuario_cdfu_W Is Nothing Then
                    Me._Usuario_cdfu_W = TearOff.Usuario_cdfu
                End If
                Return Me._Usuario_cdfu_W
            End Get
        End Property

        Private _NumCd_cdfu_W As AggregateParameter = Nothing
        Private _NumCdf_cdfu_W As AggregateParameter = Nothing
        Private _Usuario_cdfu_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached aggregate parameters and flushes the Query's aggregate list, so the
        ''' next read registers fresh ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._NumCd_cdfu_W = Nothing
            Me._NumCdf_cdfu_W = Nothing
            Me._Usuario_cdfu_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' On first access, creates the proxy and hands it to Query.SetJoins, so the query and this
    ''' property share one list. Later accesses reuse that list without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter. Its cached condition fields point into that parameter's
    ''' JoinConditions dictionary, so the two must be cleared together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        Private _joinparameter As JoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the three cached fields together. If the cache were kept, the
        ''' column properties would keep returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCd_cdfu_J = Nothing
            _NumCdf_cdfu_J = Nothing
            _Usuario_cdfu_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim jc As JoinCondition

            If _joinparameter.JoinConditions.ContainsKey(key) Then
                jc = _joinparameter.JoinConditions.Item(key)
            Else
                jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' The first read goes through TearOff, which reuses or adds the dictionary entry. The
        ''' result is then cached in this JoinClause instance.
        ''' </summary>
        Public ReadOnly Property NumCd_cdfu() As JoinCondition
            Get
                If Me._NumCd_cdfu_J Is Nothing Then
                    Me._NumCd_cdfu_J = TearOff.NumCd_cdfu
                End If
                Return Me._NumCd_cdfu_J
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfu() As JoinCondition
            Get
                If Me._NumCdf_cdfu_J Is Nothing Then
                    Me._NumCdf_cdfu_J = TearOff.NumCdf_cdfu
                End If
                Return Me._NumCdf_cdfu_J
            End Get
        End Property

        Public ReadOnly Property Usuario_cdfu() As JoinCondition
            Get
                If Me._Usuario_cdfu_J Is Nothing Then
                    Me._Usuario_cdfu_J = TearOff.Usuario_cdfu
                End If
                Return Me._Usuario_cdfu_J
            End Get
        End Property

        Private _NumCd_cdfu_J As JoinCondition = Nothing
        Private _NumCdf_cdfu_J As JoinCondition = Nothing
        Private _Usuario_cdfu_J As JoinCondition = Nothing

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Looks up the key NumCd_cdfu, which is the same key AddJoinCondition builds when
            ''' FromJoinClause is Nothing, so both routes share one condition. A new condition is
            ''' given the table name as its last argument.
            ''' </summary>
            Public ReadOnly Property NumCd_cdfu() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumCd_cdfu") Then
                        where = _clause.JoinConditions.Item("NumCd_cdfu")
                    Else
                        where = New JoinCondition(ColumnNames.NumCd_cdfu, Parameters.NumCd_cdfu, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasUsuarios")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the same lookup-or-add rule with the key NumCdf_cdfu and the BigInt parameter.
            ''' </summary>
            Public ReadOnly Property NumCdf_cdfu() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("NumCdf_cdfu") Then
                        where = _clause.JoinConditions.Item("NumCdf_cdfu")
                    Else
                        where = New JoinCondition(ColumnNames.NumCdf_cdfu, Parameters.NumCdf_cdfu, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasUsuarios")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the same lookup-or-add rule with the key Usuario_cdfu and the VarChar(8)
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property Usuario_cdfu() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey("Usuario_cdfu") Then
                        where = _clause.JoinConditions.Item("Usuario_cdfu")
                    Else
                        where = New JoinCondition(ColumnNames.Usuario_cdfu, Parameters.Usuario_cdfu, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasUsuarios")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter

        End Class

        Private _tearOff As TearOffJoinParameter

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every call, so cached fields do not carry over
        ''' between Item calls. The conditions themselves persist in the JoinParameter's dictionary.
        ''' An alias that is not in the list gives Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column names and ? placeholders come from the same loop over the parameters, which keeps
    ''' them in matching positional order. With the three parameters from CreateParameters, this
    ''' gives INSERT INTO [CampanhaDescontoFaixasUsuarios]
    ''' ([NumCd_cdfu],[NumCdf_cdfu],[Usuario_cdfu]) VALUES (?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim sqlCols As New StringBuilder
        Dim sqlVals As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each Parameter As Parameter In cmd.Parameters
            sqlCols.Append("[")
            sqlCols.Append(Parameter.Name.Replace("@", ""))
            sqlCols.Append("],")
            sqlVals.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This needs at least one parameter,
        ' because an empty builder would make the length -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                        Me.QuerySource, sqlCols.ToString(0, sqlCols.Length - 1), sqlVals.ToString(0, sqlVals.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter order as insert, and the base GetSQLUpdate builds the statement text
    ''' from those parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same declaration-plus-key-condition pattern as LoadByPrimaryKey: all three key
    ''' parameters are declared, then DELETE is filtered by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlDeclare As New StringBuilder
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumCd_cdfu)
        cmd.Parameters.Append(Parameters.NumCdf_cdfu)
        cmd.Parameters.Append(Parameters.Usuario_cdfu)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Sets the parameter order NumCd, NumCdf, Usuario, which fixes the insert column order and the
    ''' order of its ? placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumCd_cdfu)
        cmd.Parameters.Append(Parameters.NumCdf_cdfu)
        cmd.Parameters.Append(Parameters.Usuario_cdfu)

    End Sub

    ''' <summary>
    ''' Lists all three columns as the key, with NumCdf first, matching the argument order of
    ''' LoadByPrimaryKey and Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.NumCdf_cdfu, ColumnNames.NumCd_cdfu, ColumnNames.Usuario_cdfu}

    End Function

    ''' <summary>
    ''' Positions the cursor by stepping from the first row, so each call costs up to RowCount
    ''' moves. For example, Index 2 rewinds and then moves twice, landing on the third row.
    ''' Index 0 or any negative value stays on the first row. Index &gt;= RowCount moves
    ''' RowCount - 1 times and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0 and Index 0, the first branch is taken and 0 To -2 runs no
            ' iterations, so the loop only rewinds.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing


    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created with the entity, so the typed properties always have slots to pass to GetField.
    ''' </summary>
    Private m_fields As MyFields = New MyFields()

    ''' <summary>
    ''' Validation currently consists only of the not-null check. The bare Throw rethrows with the
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCampanhaDescontoFaixasUsuariosInfo As CampanhaDescontoFaixasUsuariosInfo)
        Try
            ValidaDadosNotNull(objCampanhaDescontoFaixasUsuariosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCdf_cdfu As Long, ByVal NumCd_cdfu As Integer, ByVal Usuario_cdfu As String)
    End Sub

    ''' <summary>
    ''' Only Usuario_cdfu is tested, and only against Nothing, so an empty string passes. Failing
    ''' names are collected with a trailing comma, for example "Usuario_cdfu,", and passed to
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoFaixasUsuariosInfo As CampanhaDescontoFaixasUsuariosInfo)
        Dim Campos As String = ""
        Try
            If objCampanhaDescontoFaixasUsuariosInfo.Usuario_cdfu Is Nothing Then
                Campos += "Usuario_cdfu" + ","
            End If
            If Not Campos = "" Then
                Throw New ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' If rows are already loaded, the key is looked up first. A new row is added only when the
    ''' view ends at EOF, so an existing match has its fields overwritten instead of being
    ''' duplicated. With no rows loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCampanhaDescontoFaixasUsuariosInfo As CampanhaDescontoFaixasUsuariosInfo)
        Try
            Me.ValidaDados(objCampanhaDescontoFaixasUsuariosInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objCampanhaDescontoFaixasUsuariosInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments go to whichever row is current after the branch above, whether
            ' newly added or found by key.
            Me.NumCd_cdfu = objCampanhaDescontoFaixasUsuariosInfo.NumCd_cdfu
            Me.NumCdf_cdfu = objCampanhaDescontoFaixasUsuariosInfo.NumCdf_cdfu
            Me.Usuario_cdfu = objCampanhaDescontoFaixasUsuariosInfo.Usuario_cdfu

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, then hands it to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objCampanhaDescontoFaixasUsuariosInfo As CampanhaDescontoFaixasUsuariosInfo)
        Try
            Me.ValidaDados(objCampanhaDescontoFaixasUsuariosInfo)

            MyBase.Insert(objCampanhaDescontoFaixasUsuariosInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates in the same way as Insert, then delegates to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCampanhaDescontoFaixasUsuariosInfo As CampanhaDescontoFaixasUsuariosInfo)
        Try
            Me.ValidaDados(objCampanhaDescontoFaixasUsuariosInfo)

            MyBase.Alter(objCampanhaDescontoFaixasUsuariosInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object from the three key values and passes it to the other overload, which
    ''' runs ValidaDELETE again.
    ''' </summary>
    Public Sub Delete(ByVal NumCdf_cdfu As Long, ByVal NumCd_cdfu As Integer, ByVal Usuario_cdfu As String)
        Try
            ValidaDELETE(NumCdf_cdfu, NumCd_cdfu, Usuario_cdfu)

            Dim objCampanhaDescontoFaixasUsuariosInfo As New CampanhaDescontoFaixasUsuariosInfo()
            objCampanhaDescontoFaixasUsuariosInfo.NumCd_cdfu = NumCd_cdfu
            objCampanhaDescontoFaixasUsuariosInfo.NumCdf_cdfu = NumCdf_cdfu
            objCampanhaDescontoFaixasUsuariosInfo.Usuario_cdfu = Usuario_cdfu
            Delete(objCampanhaDescontoFaixasUsuariosInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objCampanhaDescontoFaixasUsuariosInfo As CampanhaDescontoFaixasUsuariosInfo)
        Dim objCampanhaDescontoFaixasUsuarios As New CampanhaDescontoFaixasUsuarios()
        Try

            Me.ValidaDELETE(objCampanhaDescontoFaixasUsuariosInfo.NumCdf_cdfu, objCampanhaDescontoFaixasUsuariosInfo.NumCd_cdfu, objCampanhaDescontoFaixasUsuariosInfo.Usuario_cdfu)
            ' The base Delete runs first. The rest of this method only updates the locally loaded
            ' rows and is skipped when none are loaded.
            MyBase.Delete(objCampanhaDescontoFaixasUsuariosInfo)

            If Me.RowCount = 0 Then Exit Sub
            ' Saves the caller's cursor position and filter before FindByPrimaryKey moves the
            ' cursor. RestaurarPosicaoFiltro puts them back afterwards.
            MyBase.ArmazenarPosicaoEFiltro()

            Dim objCampanhaDescontoFaixasUsuariosAux As New Talledex.UAU.Repositorio.CampanhaDescontoFaixasUsuariosInfo()
            objCampanhaDescontoFaixasUsuariosAux.NumCd_cdfu = objCampanhaDescontoFaixasUsuariosInfo.NumCd_cdfu
            objCampanhaDescontoFaixasUsuariosAux.NumCdf_cdfu = objCampanhaDescontoFaixasUsuariosInfo.NumCdf_cdfu
            objCampanhaDescontoFaixasUsuariosAux.Usuario_cdfu = objCampanhaDescontoFaixasUsuariosInfo.Usuario_cdfu
            MyBase.FindByPrimaryKey(objCampanhaDescontoFaixasUsuariosAux)

            ' When the key was found, only the current row is deleted from the view, and
            ' AcceptChanges for that row alone keeps the removal from being treated as a pending
            ' change.
            If Me.DefaultView.EOF = False Then
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As CampanhaDescontoFaixasUsuariosInfo

        Dim objCampanhaDescontoFaixasUsuariosInfo As New CampanhaDescontoFaixasUsuariosInfo()
        ' Only a view at EOF or BOF, which has no current row, gives back an info object
        ' with unset fields. A current row is copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objCampanhaDescontoFaixasUsuariosInfo.NumCd_cdfu = Me.NumCd_cdfu
            objCampanhaDescontoFaixasUsuariosInfo.NumCdf_cdfu = Me.NumCdf_cdfu
            objCampanhaDescontoFaixasUsuariosInfo.Usuario_cdfu = Me.Usuario_cdfu
        End If
        Return objCampanhaDescontoFaixasUsuariosInfo
    End Function
End Class
