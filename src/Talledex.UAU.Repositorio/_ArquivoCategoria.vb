' Maps the ArquivoCategoria table onto a recordset-backed entity with three columns: the identity
' key Num_arc, Nome_arc and NumGru_arc. Rows are loaded with SQL text, and the columns are read
' and written through typed and string properties. Where, Aggregate and Joins build conditions
' into the entity's shared Query object; each clause object is created lazily, once per entity.
' The insert, update and delete commands use positional "?" placeholders, so their text depends on
' the order in which CreateParameters appends parameters. The public AddNew, Insert and Alter
' first check an ArquivoCategoriaInfo object and then hand it to the base class, while Delete also
' removes the row from the loaded recordset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Public MustInherit Class _ArquivoCategoria
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name placed in every SQL string built below, and the where
        ' parameters are registered under it.
        Me.QuerySource = "ArquivoCategoria"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim listaParametros As ListDictionary = Nothing


        ' The statement takes no parameters, so Nothing is passed as the parameter list.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), listaParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_arc As Integer) As Boolean

        Dim listaParametros As New ListDictionary()

        Dim dec As String = ""
        ' The list key is the parameter object and the value is the id to look up.
        ' CriaDeclaracaoParametros then turns the same list into the text placed before the
        ' SELECT, so the declaration and the values come from one source.
        listaParametros.Add(_ArquivoCategoria.Parameters.Num_arc, Num_arc)


        dec += UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)


        ' The final text is the declaration prefix, then SELECT * FROM [ArquivoCategoria] WHERE,
        ' then the key predicate returned by the base GetWherePrimaryKey.
        Dim SQL As String = dec + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(SQL, listaParametros, CommandTypeEnum.adCmdText)
    End Function

#Region "ColumnNames"

    Public Function ColumnNamesCOM() As ArquivoCategoriaColumnNames
        ' A Static local in an instance method exists once per entity instance, so each entity
        ' creates its column-name object on the first call and returns that same object
        ' afterwards.
        Static instancia As ArquivoCategoriaColumnNames
        If instancia Is Nothing Then
            instancia = New ArquivoCategoriaColumnNames()
        End If
        Return instancia
    End Function

#End Region

#Region "Columns Struct"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These names are the keys passed to GetField, IsColumnNull, SetColumnNull and the where,
        ''' aggregate and join parameters. They must match the table's column names exactly.
        ''' </summary>
        Public Const Num_arc As String = "Num_arc"
        Public Const Nome_arc As String = "Nome_arc"
        Public Const NumGru_arc As String = "NumGru_arc"
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property hands GetField both the Field slot kept in fields and the column name,
    ''' then reads or writes the value through the base Get/Set helpers for its type.
    ''' </summary>
    Public Overridable Property Num_arc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_arc, _ArquivoCategoria.ColumnNames.Num_arc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_arc, _ArquivoCategoria.ColumnNames.Num_arc), Value)
        End Set
    End Property
    Public Overridable Property Nome_arc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Nome_arc, _ArquivoCategoria.ColumnNames.Nome_arc))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Nome_arc, _ArquivoCategoria.ColumnNames.Nome_arc), Value)
        End Set
    End Property
    Public Overridable Property NumGru_arc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumGru_arc, _ArquivoCategoria.ColumnNames.NumGru_arc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumGru_arc, _ArquivoCategoria.ColumnNames.NumGru_arc), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a text view of each column. A database null reads back as
    ''' String.Empty, and String.Empty written in stores a null. Any other text is converted by the
    ''' base helper and written through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_arc As System.String
        Get
            If IsColumnNull(_ArquivoCategoria.ColumnNames.Num_arc) Then
                Return [String].Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_arc, _ArquivoCategoria.ColumnNames.Num_arc))
        End Get
        Set(ByVal Value As System.String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to null. Text such as " " is not empty and goes to the
            ' conversion instead.
            If [String].Empty = Value Then
                MyBase.SetColumnNull(_ArquivoCategoria.ColumnNames.Num_arc)
            Else
                Me.Num_arc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_arc As System.String
        Get
            If IsColumnNull(_ArquivoCategoria.ColumnNames.Nome_arc) Then
                Return [String].Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_arc, _ArquivoCategoria.ColumnNames.Nome_arc))
        End Get
        Set(ByVal Value As System.String)
            ' Through this property an empty name cannot be stored as empty text; it becomes a
            ' null Nome_arc.
            If [String].Empty = Value Then
                MyBase.SetColumnNull(_ArquivoCategoria.ColumnNames.Nome_arc)
            Else
                Me.Nome_arc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumGru_arc As System.String
        Get
            If IsColumnNull(_ArquivoCategoria.ColumnNames.NumGru_arc) Then
                Return [String].Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumGru_arc, _ArquivoCategoria.ColumnNames.NumGru_arc))
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull(_ArquivoCategoria.ColumnNames.NumGru_arc)
            Else
                Me.NumGru_arc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off helper is created once per clause and shared by the three cached
                ' properties.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_arc() As WhereParameter
                Get
                    ' Every read builds a fresh Equal parameter and adds it to the query under the
                    ' entity's table name. Reading Num_arc twice here therefore puts two
                    ' conditions on that column, which is how a caller gets more than one
                    ' condition per column.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_arc, Parameters.Num_arc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Nome_arc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Nome_arc, Parameters.Nome_arc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumGru_arc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumGru_arc, Parameters.NumGru_arc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Num_arc() As WhereParameter
            Get
                ' The first read adds the condition through TearOff. Later reads return the same
                ' parameter without adding another, so a caller can set its value repeatedly
                ' without duplicating the condition.
                If _Num_arc_W Is Nothing Then
                    _Num_arc_W = TearOff.Num_arc
                End If
                Return _Num_arc_W
            End Get
        End Property

        Public ReadOnly Property Nome_arc() As WhereParameter
            Get
                If _Nome_arc_W Is Nothing Then
                    _Nome_arc_W = TearOff.Nome_arc
                End If
                Return _Nome_arc_W
            End Get
        End Property

        Public ReadOnly Property NumGru_arc() As WhereParameter
            Get
                If _NumGru_arc_W Is Nothing Then
                    _NumGru_arc_W = TearOff.NumGru_arc
                End If
                Return _NumGru_arc_W
            End Get
        End Property

        Private _Num_arc_W As WhereParameter = Nothing
        Private _Nome_arc_W As WhereParameter = Nothing
        Private _NumGru_arc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Flushing alone would leave cached parameters that are no longer
        ''' in the query and would not be added again. Clearing the caches alone would leave the old
        ''' conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()


            _Num_arc_W = Nothing
            _Nome_arc_W = Nothing
            _NumGru_arc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first use and kept for the life of the entity, so the cached where
            ' parameters survive between calls.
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

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_arc() As AggregateParameter
                Get
                    ' Like the where tear-off, every read registers another aggregate parameter on
                    ' the same column.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_arc, Parameters.Num_arc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Nome_arc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Nome_arc, Parameters.Nome_arc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumGru_arc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumGru_arc, Parameters.NumGru_arc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Num_arc() As AggregateParameter
            Get
                ' The first read registers the aggregate through TearOff; later reads return that
                ' one parameter until AggregateClauseReset.
                If _Num_arc_W Is Nothing Then
                    _Num_arc_W = TearOff.Num_arc
                End If
                Return _Num_arc_W
            End Get
        End Property

        Public ReadOnly Property Nome_arc() As AggregateParameter
            Get
                If _Nome_arc_W Is Nothing Then
                    _Nome_arc_W = TearOff.Nome_arc
                End If
                Return _Nome_arc_W
            End Get
        End Property

        Public ReadOnly Property NumGru_arc() As AggregateParameter
            Get
                If _NumGru_arc_W Is Nothing Then
                    _NumGru_arc_W = TearOff.NumGru_arc
                End If
                Return _NumGru_arc_W
            End Get
        End Property

        Private _Num_arc_W As AggregateParameter = Nothing
        Private _Nome_arc_W As AggregateParameter = Nothing
        Private _NumGru_arc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()


            _Num_arc_W = Nothing
            _Nome_arc_W = Nothing
            _NumGru_arc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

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
    ''' Builds an INSERT that leaves out the identity column and reads the new key back through the
    ''' Num_arc parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columns As Text.StringBuilder = New Text.StringBuilder()
        Dim values As Text.StringBuilder = New Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The "?" placeholders are positional. They bind in the order CreateParameters appends:
        ' Nome_arc, then NumGru_arc fill VALUES, and Num_arc, appended last, fills the SELECT
        ' target.
        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Num_arc is skipped because the database assigns the identity value. Bracketed names
            ' are made by stripping "@" from the parameter name, so "@Nome_arc" becomes
            ' [Nome_arc].
            If p.Name <> _ArquivoCategoria.Parameters.Num_arc.Name Then
                columns.Append("[")
                columns.Append(p.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next

        Dim pIdentity As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Making Num_arc an output parameter lets the value from SCOPE_IDENTITY() come back
        ' through it after the statement runs.
        cmd.Parameters(_ArquivoCategoria.Parameters.Num_arc.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma. The result is INSERT INTO
        ' [ArquivoCategoria] ([Nome_arc],[NumGru_arc]) VALUES (?,?)  SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' All three parameters, including the key, are handed to the base GetSQLUpdate, which
        ' builds the UPDATE text from this collection.
        CreateParameters(cmd)


        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim str As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' A delete needs only the key parameter. Its declaration text comes first, then the DELETE
        ' with the base key predicate.
        cmd.Parameters.Append(_ArquivoCategoria.Parameters.Num_arc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order is relied on by GetInsertCommand's positional placeholders. Num_arc must
    ''' stay last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_ArquivoCategoria.Parameters.Nome_arc)
        cmd.Parameters.Append(_ArquivoCategoria.Parameters.NumGru_arc)
        cmd.Parameters.Append(_ArquivoCategoria.Parameters.Num_arc)
    End Sub

    ''' <summary>
    ''' Num_arc is reported as the only key column. It is also the identity column, matching the
    ''' column the insert skips and reads back.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim fields(0) As String
        fields(0) = "Num_arc"
        Return fields
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_arc"
    End Function

    ''' <summary>
    ''' The cursor always rewinds and then steps forward, so the cost grows with Index. An index
    ''' past the end leaves the cursor on the last row, and zero or a negative index lands on
    ''' the first row. With RowCount 3, Item(2) makes two MoveNext calls and ends on the third
    ''' row, while Item(5) makes two and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' With RowCount 0, any Index takes this branch and the loop runs from 0 to -2, which
            ' is zero times, so the cursor is only rewound.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    'Joins
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is handed to Query.SetJoins only when it is created, so the query and this
            ' property always share the same proxy.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The cached fields are cleared along with the dictionary. Otherwise the properties
            ' below would keep returning conditions that are no longer in the join.
            _joinparameter.JoinConditions.Clear()
            _Num_arc_J = Nothing
            _Nome_arc_J = Nothing
            _NumGru_arc_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim localparameter As Talledex.UAU.DAL.JoinCondition
            Dim name As String

            If FromJoinClause Is Nothing Then
                name = ColumnParameter.Name.Replace("@", "")
            Else
                name = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A key that is already present returns the existing condition unchanged, so the
            ' Operand passed on a repeated call has no effect.
            If Not (_joinparameter.JoinConditions.ContainsKey(name)) Then
                localparameter = New JoinCondition(name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(localparameter)
            Else
                localparameter = _joinparameter.JoinConditions(name)
            End If

            Return localparameter
        End Function

        Public ReadOnly Property Num_arc() As JoinCondition
            Get
                ' The first read goes through TearOff; later reads on this wrapper return the
                ' cached condition.
                If _Num_arc_J Is Nothing Then
                    _Num_arc_J = TearOff.Num_arc
                End If
                Return _Num_arc_J
            End Get
        End Property

        Public ReadOnly Property Nome_arc() As JoinCondition
            Get
                If _Nome_arc_J Is Nothing Then
                    _Nome_arc_J = TearOff.Nome_arc
                End If
                Return _Nome_arc_J
            End Get
        End Property

        Public ReadOnly Property NumGru_arc() As JoinCondition
            Get
                If _NumGru_arc_J Is Nothing Then
                    _NumGru_arc_J = TearOff.NumGru_arc
                End If
                Return _NumGru_arc_J
            End Get
        End Property

        Private _Num_arc_J As JoinCondition = Nothing
        Private _Nome_arc_J As JoinCondition = Nothing
        Private _NumGru_arc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_arc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The lookup uses the same key, "Num_arc", that AddJoinCondition builds for
                    ' this column when FromJoinClause is Nothing. A condition added that way is
                    ' therefore reused here instead of added a second time.
                    If (Me._clause.JoinConditions.ContainsKey(("Num_arc"))) Then
                        condicao = Me._clause.JoinConditions("Num_arc")
                    Else
                        ' A new condition is built with ArquivoCategoria as its last argument,
                        ' where AddJoinCondition passes Nothing, and is added to the join.
                        condicao = New JoinCondition(ColumnNames.Num_arc, Parameters.Num_arc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoCategoria")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Nome_arc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(("Nome_arc"))) Then
                        condicao = Me._clause.JoinConditions("Nome_arc")
                    Else
                        condicao = New JoinCondition(ColumnNames.Nome_arc, Parameters.Nome_arc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoCategoria")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumGru_arc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(("NumGru_arc"))) Then
                        condicao = Me._clause.JoinConditions("NumGru_arc")
                    Else
                        condicao = New JoinCondition(ColumnNames.NumGru_arc, Parameters.NumGru_arc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoCategoria")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer. It returns a new JoinClause each call when the alias is
        ''' present and Nothing otherwise, so cached condition fields do not carry over between
        ''' indexer calls.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return (New JoinClause(MyBase.Item(JoinedAlias)))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only the not-null check runs. The Try/Catch rethrows with a bare Throw, so the original
    ''' exception and stack trace reach the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objArquivoCategoriaInfo As ArquivoCategoriaInfo)
        Try
            ValidaDadosNotNull(objArquivoCategoriaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_arc As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objArquivoCategoriaInfo As ArquivoCategoriaInfo)
        ' Offending columns are collected with a trailing comma. A missing name produces
        ' "Nome_arc," as the detail of the exception.
        Dim colunas As String = ""
        Try
            ' Only Nome_arc can be Nothing, because the other two columns are Integer. An empty
            ' string passes this check.
            If (objArquivoCategoriaInfo.Nome_arc Is Nothing) Then colunas += "Nome_arc,"
            If (colunas <> "") Then
                Throw New ExceptionValoresInvalidos(Erros.VALORES_INVALIDOS__NULL, colunas)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then picks a row. With rows loaded, FindByPrimaryKey runs and a new row is
    ''' added only when the view ends at EOF; otherwise the values below overwrite the row the
    ''' cursor is on. With no rows loaded, a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objArquivoCategoriaInfo As ArquivoCategoriaInfo)
        Try
            ValidaDados(objArquivoCategoriaInfo)

            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objArquivoCategoriaInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_arc is not copied, because the identity value is set by the database on insert.
            Me.Nome_arc = objArquivoCategoriaInfo.Nome_arc
            Me.NumGru_arc = objArquivoCategoriaInfo.NumGru_arc

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function Insert(ByVal objArquivoCategoriaInfo As ArquivoCategoriaInfo) As Integer
        Try
            ValidaDados(objArquivoCategoriaInfo)
            ' The return value is the Num_arc held by the info object after MyBase.Insert, so it
            ' reflects whatever that call leaves in the object.
            MyBase.Insert(objArquivoCategoriaInfo)

            Return objArquivoCategoriaInfo.Num_arc

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objArquivoCategoriaInfo As ArquivoCategoriaInfo)
        Try
            ValidaDados(objArquivoCategoriaInfo)
            MyBase.Alter(objArquivoCategoriaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_arc As Integer)
        Try
            ValidaDELETE(Num_arc)
            ' Builds an info object that carries only the key, which is all the other Delete
            ' overload and ValidaDELETE read from it.
            Dim info As ArquivoCategoriaInfo = New ArquivoCategoriaInfo()
            info.Num_arc = Num_arc
            Me.Delete(info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objArquivoCategoriaInfo As ArquivoCategoriaInfo)
        Dim objArquivoCategoria As ArquivoCategoria = New ArquivoCategoria()
        Try
            ValidaDELETE(objArquivoCategoriaInfo.Num_arc)

            ' The database row is deleted first. The block below then removes the same row from
            ' the loaded recordset so the two stay in step.
            MyBase.Delete(objArquivoCategoriaInfo)
            If (Me.RowCount <> 0) Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved before
                ' the search and restored after it, whether or not the row was found.
                Me.ArmazenarPosicaoEFiltro()
                Dim localobjectinfo As ArquivoCategoriaInfo = New ArquivoCategoriaInfo()
                localobjectinfo.Num_arc = objArquivoCategoriaInfo.Num_arc
                Me.FindByPrimaryKey(localobjectinfo)

                If (Not Me.DefaultView.EOF) Then
                    ' The row is deleted and the change accepted only for the current row, so no
                    ' other pending edits in the recordset are affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ArquivoCategoriaInfo
        Dim info As ArquivoCategoriaInfo = New ArquivoCategoriaInfo()

        ' If there is no current row (BOF or EOF), a blank info object is returned with
        ' Num_arc 0, NumGru_arc 0 and Nome_arc Nothing.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then Return info

        info.Num_arc = Me.Num_arc
        info.Nome_arc = Me.Nome_arc
        info.NumGru_arc = Me.NumGru_arc

        Return info
    End Function


    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' Each read builds the parameter again through CriaADODBAParameter; nothing is stored in
        ''' this class. Size 0 is passed for the Int columns.
        ''' </summary>
        Public Shared ReadOnly Property Num_arc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_arc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Nome_arc As UAUADODB.Parameter
            Get
                ' Nome_arc is declared as VarChar with size 150.
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_arc", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property NumGru_arc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumGru_arc", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Returns the same names as ColumnNames through instance properties of a COM-registered class,
    ''' because ColumnNames is marked ComVisible(False) and its constants are not reachable from
    ''' COM.
    ''' </summary>
    <ComClass()> _
    Public Class ArquivoCategoriaColumnNames
        Public ReadOnly Property Num_arc As String
            Get
                Return _ArquivoCategoria.ColumnNames.Num_arc
            End Get
        End Property
        Public ReadOnly Property Nome_arc As String
            Get
                Return _ArquivoCategoria.ColumnNames.Nome_arc
            End Get
        End Property
        Public ReadOnly Property NumGru_arc As String
            Get
                Return _ArquivoCategoria.ColumnNames.NumGru_arc
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds one Field slot per column. Each property passes its slot to GetField together with the
    ''' column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_arc As UAUADODB.Field
        Public Property Nome_arc As UAUADODB.Field
        Public Property NumGru_arc As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One MyFields object per entity, shared by all the column properties.
    ''' </summary>
    Private fields As MyFields = New MyFields

End Class
