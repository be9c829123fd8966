' Maps rows of the ConfigGestaoFinImobEmailExcecao table onto an entity whose DefaultView has a
' current row that the typed and string-form column properties read and write. Info objects come
' in through AddNew, Insert, Alter and Delete after ValidaDados, and GetInfoData copies the
' current row back out into a new info. The base class runs the INSERT, UPDATE and DELETE commands
' built here. The insert leaves out the identity column Num_cgfiee and reads it back through
' SCOPE_IDENTITY() into an output parameter. Where, Aggregate and Joins are each created once per
' entity and add their conditions to the entity's shared Query, where they build up until a reset
' flushes them.
Imports System
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

''' <summary>
''' Encapsulates the 'ConfigGestaoFinImobEmailExcecao' table
''' </summary>
Public MustInherit Class _ConfigGestaoFinImobEmailExcecao
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource holds the table name that every statement here is built on: LoadAll,
    ''' LoadByPrimaryKey, the insert and delete text, and the source passed with each where
    ''' parameter.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigGestaoFinImobEmailExcecao"
    End Sub

#Region "Standard Methods"

    ''' <summary>
    ''' This overload only forwards to the base. The overload that takes an info object is the one
    ''' that validates and fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


    ''' <summary>
    ''' Loads every row with no filter and no parameters. Here the table name goes in without the
    ''' square brackets that the other statements put around it.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim dicParametros As System.Collections.Specialized.ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, dicParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_cgfiee As Int64) As Boolean
        Dim dicParametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim strWherePrimaryKey As String = ""
        dicParametros.Add(_ConfigGestaoFinImobEmailExcecao.Parameters.Num_cgfiee, Num_cgfiee)

        Dim strDefaultSql As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)

        ' strWherePrimaryKey is still empty when this line runs, so the text ends at "WHERE ". The
        ' key condition is added only in the return statement, after GetWherePrimaryKey has filled
        ' the variable. Moving the assignment above this line would put the condition in twice.
        strDefaultSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
        strWherePrimaryKey = GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strDefaultSql + strWherePrimaryKey, dicParametros, CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNamesCOM - Retorna uma classe para suportar nomes de colunas via interface com COM"
    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused for the life of the entity.
    ''' </summary>
    Dim _ColumnNamesCOM As ConfigGestaoFinImobEmailExcecaoColumnNames

    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so COM callers get the same column-name strings
    ''' through the properties of this COM class instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigGestaoFinImobEmailExcecaoColumnNames
        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = New ConfigGestaoFinImobEmailExcecaoColumnNames()
        End If
        Return _ColumnNamesCOM
    End Function
#End Region

#End Region

#Region "Standard Properties"

    ''' <summary>
    ''' Holds one Field slot per column. On every typed get and set, the slot is passed to GetField
    ''' together with the column name.
    ''' </summary>
    Dim fields As New MyFields()

    ''' <summary>
    ''' Identity key. GetInsertCommand leaves it out of the INSERT column list and fills it from
    ''' SCOPE_IDENTITY(), so any value set here on a new row is not what gets inserted.
    ''' </summary>
    Public Overridable Property Num_cgfiee As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_cgfiee, ColumnNames.Num_cgfiee))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.Num_cgfiee, ColumnNames.Num_cgfiee), Value)
        End Set
    End Property

    Public Overridable Property NumConfig_cgfiee As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumConfig_cgfiee, ColumnNames.NumConfig_cgfiee))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.NumConfig_cgfiee, ColumnNames.NumConfig_cgfiee), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 here matches the SmallInt parameter declared for this column in Parameters.
    ''' </summary>
    Public Overridable Property Empresa_cgfiee As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cgfiee, ColumnNames.Empresa_cgfiee))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cgfiee, ColumnNames.Empresa_cgfiee), Value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is VarChar with size 5. This is the only column ValidaDadosNotNull
    ''' requires on an info object.
    ''' </summary>
    Public Overridable Property Obra_cgfiee As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cgfiee, ColumnNames.Obra_cgfiee))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_cgfiee, ColumnNames.Obra_cgfiee), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 here matches the Int parameter declared for this column.
    ''' </summary>
    Public Overridable Property NumVenda_cgfiee As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVenda_cgfiee, ColumnNames.NumVenda_cgfiee))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVenda_cgfiee, ColumnNames.NumVenda_cgfiee), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the key. A NULL column reads as String.Empty, and assigning String.Empty
    ''' writes NULL. Any other text goes through SetLongAsString and then through Num_cgfiee, so
    ''' "42" stores 42.
    ''' </summary>
    Public Overridable Property s_Num_cgfiee As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_cgfiee) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_cgfiee, ColumnNames.Num_cgfiee))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_cgfiee)
            Else
                Me.Num_cgfiee = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Num_cgfiee: empty string and NULL map to each other, and any other text is
    ''' converted to Int64 before it is stored.
    ''' </summary>
    Public Overridable Property s_NumConfig_cgfiee As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumConfig_cgfiee) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumConfig_cgfiee, ColumnNames.NumConfig_cgfiee))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumConfig_cgfiee)
            Else
                Me.NumConfig_cgfiee = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted by SetShortAsString to fit the Int16 column. "" writes NULL rather than 0.
    ''' </summary>
    Public Overridable Property s_Empresa_cgfiee As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_cgfiee) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cgfiee, ColumnNames.Empresa_cgfiee))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_cgfiee)
            Else
                Me.Empresa_cgfiee = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because String.Empty is turned into SetColumnNull, an empty Obra code can only be stored as
    ''' NULL through this property. An empty value would need the typed Obra_cgfiee property.
    ''' </summary>
    Public Overridable Property s_Obra_cgfiee As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_cgfiee) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cgfiee, ColumnNames.Obra_cgfiee))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_cgfiee)
            Else
                Me.Obra_cgfiee = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-NULL rule; other text is converted by SetIntegerAsString for the Int32 column.
    ''' </summary>
    Public Overridable Property s_NumVenda_cgfiee As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVenda_cgfiee) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVenda_cgfiee, ColumnNames.NumVenda_cgfiee))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVenda_cgfiee)
            Else
                Me.NumVenda_cgfiee = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and bound to this entity. Conditions added through it stay in the
    ''' entity's Query until WhereClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Dim _whereClause As WhereClause = Nothing
#End Region


#Region "Aggregate Clause"
    ''' <summary>
    ''' Built the same way as Where. Aggregates added through it stay in the Query until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Dim _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds an INSERT of the four data columns followed by a SELECT that hands the new identity
    ''' back through an output parameter, all in one command text.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim colList As StringBuilder = New StringBuilder
        Dim valList As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends Num_cgfiee last, after the four data columns. The positional ?
        ' markers bind in that same order, so the four VALUES markers take the data parameters and
        ' the final ? in the SELECT takes the key.
        CreateParameters(cmd)

        ' Skips the identity column by comparing names. With the four data parameters, colList
        ' becomes "[NumConfig_cgfiee],[Empresa_cgfiee],[Obra_cgfiee],[NumVenda_cgfiee]," and
        ' valList becomes "?,?,?,?,". The @ is stripped to turn a parameter name into a column
        ' name.
        For Each p As Parameter In cmd.Parameters
            If p.Name <> _ConfigGestaoFinImobEmailExcecao.Parameters.Num_cgfiee.Name Then
                colList.Append("[")
                colList.Append(p.Name.Replace("@", ""))
                colList.Append("],")
                valList.Append("?,")
            End If
        Next

        Dim ret As Parameter = New ParameterClass

        ' Marks the key parameter as output, so the value that SCOPE_IDENTITY() assigns in the
        ' same batch comes back on the parameter after execution.
        cmd.Parameters(_ConfigGestaoFinImobEmailExcecao.Parameters.Num_cgfiee.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma of each list, which needs at least one
        ' column. The result reads INSERT INTO [ConfigGestaoFinImobEmailExcecao]
        ' ([NumConfig_cgfiee],...,[NumVenda_cgfiee]) VALUES (?,?,?,?) SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
                " SELECT {3} = SCOPE_IDENTITY() " + _
                " ", _
                    Me.QuerySource, _
                    colList.ToString(0, colList.Length - 1), _
                    valList.ToString(0, valList.Length - 1), _
                    "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same five parameters as the insert. The statement text comes from GetSQLUpdate in
    ''' the base, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Modificado para utilizar metodo generico, pois nao existe caso especial. 
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is the declaration block from
    ''' CriaDeclaracaoParametros, followed by DELETE ... WHERE and the condition from
    ''' GetWherePrimaryKey, the same pattern LoadByPrimaryKey uses for its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strSQL As New StringBuilder

        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ConfigGestaoFinImobEmailExcecao.Parameters.Num_cgfiee)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order matters: the insert's positional markers rely on Num_cgfiee being appended last.
    ''' Each Parameters property returns a newly created parameter on every call, so two commands
    ''' never receive the same parameter instance from here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_ConfigGestaoFinImobEmailExcecao.Parameters.NumConfig_cgfiee)
        cmd.Parameters.Append(_ConfigGestaoFinImobEmailExcecao.Parameters.Empresa_cgfiee)
        cmd.Parameters.Append(_ConfigGestaoFinImobEmailExcecao.Parameters.Obra_cgfiee)
        cmd.Parameters.Append(_ConfigGestaoFinImobEmailExcecao.Parameters.NumVenda_cgfiee)
        cmd.Parameters.Append(_ConfigGestaoFinImobEmailExcecao.Parameters.Num_cgfiee)

    End Sub

    ''' <summary>
    ''' The key list holds a single column, so key-based lookups and conditions match on Num_cgfiee
    ''' alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_cgfiee"}
    End Function

    ''' <summary>
    ''' The same column the insert command excludes from its column list and reads back as an output
    ''' parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_cgfiee"
    End Function

#Region "Joins"

    ''' <summary>
    ''' Item positions the cursor by counting MoveNext calls from Rewind. Index 3 gives three
    ''' moves, 0 or a negative index stays at the rewound position, and an Index at or past
    ''' RowCount moves RowCount - 1 times. Every call starts over from Rewind, so the cost
    ''' grows with Index.
    ''' </summary>
    Public Sub [Item](ByVal Index As Integer)
        Dim i As Integer = 0
        If Index >= RowCount Then
            Rewind()
            ' This loop runs RowCount - 1 times and lands on the last row: with RowCount 5 and
            ' Index 9 it makes 4 moves to the fifth row. With RowCount 0 the range 0 To -2 is
            ' empty, so only Rewind runs.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created and registered with Query.SetJoins on first access only. Later accesses return the
    ''' same proxy, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Dim _joins As JoinsProxy = Nothing

#End Region

#Region "Métodos para validação nos Metodos de Banco de dados"

#Region "Valida Dados para Add/Update"
    ''' <summary>
    ''' Runs only the not-null check. The Catch rethrows with Throw, which keeps the original stack,
    ''' so any validation exception reaches the caller of AddNew, Insert or Alter unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigGestaoFinImobEmailExcecaoInfo As ConfigGestaoFinImobEmailExcecaoInfo)

        Try
            ValidaDadosNotNull(objConfigGestaoFinImobEmailExcecaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Valida campos ChavePrimarias para Delete"
    Private Sub ValidaDELETE(ByVal Num_cgfiee As Int64)
    End Sub
#End Region

#Region "Verifica campos obrigatórios"
    ''' <summary>
    ''' Collects the names of missing required fields into a list ending in a comma and throws
    ''' ExceptionValoresInvalidos once with that list. Only Obra_cgfiee is checked, and only against
    ''' Nothing: Nothing gives "Obra_cgfiee,", while an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigGestaoFinImobEmailExcecaoInfo As ConfigGestaoFinImobEmailExcecaoInfo)
        Dim strErros As String = ""
        Try
            If objConfigGestaoFinImobEmailExcecaoInfo.Obra_cgfiee Is Nothing Then
                strErros += "Obra_cgfiee,"
            End If

            If strErros <> "" Then Throw New ExceptionValoresInvalidos("", strErros)
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#End Region

#Region "Métodos Banco de Dados"

    ''' <summary>
    ''' Validates first. It then reuses a loaded row with the same key if one exists, or adds a new
    ''' row, and in either case overwrites the four data columns from the info. Num_cgfiee is never
    ''' copied from the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigGestaoFinImobEmailExcecaoInfo As ConfigGestaoFinImobEmailExcecaoInfo)

        Try
            ValidaDados(objConfigGestaoFinImobEmailExcecaoInfo)

            ' With rows loaded, the key lookup has to run first. With no rows there is nothing to
            ' match, so a row is added directly.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objConfigGestaoFinImobEmailExcecaoInfo)
                ' EOF after FindByPrimaryKey means no loaded row matched the info's key, so a new
                ' row is added. Otherwise the current row is the match and receives the values
                ' below.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            NumConfig_cgfiee = objConfigGestaoFinImobEmailExcecaoInfo.NumConfig_cgfiee
            Empresa_cgfiee = objConfigGestaoFinImobEmailExcecaoInfo.Empresa_cgfiee
            Obra_cgfiee = objConfigGestaoFinImobEmailExcecaoInfo.Obra_cgfiee
            NumVenda_cgfiee = objConfigGestaoFinImobEmailExcecaoInfo.NumVenda_cgfiee
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base insert from the info, and then returns the Num_cgfiee the info
    ''' holds after MyBase.Insert. The Integer return type narrows that Int64 value.
    ''' </summary>
    Public Function Insert(ByVal objConfigGestaoFinImobEmailExcecaoInfo As ConfigGestaoFinImobEmailExcecaoInfo) As Integer
        Try
            ValidaDados(objConfigGestaoFinImobEmailExcecaoInfo)

            MyBase.Insert(objConfigGestaoFinImobEmailExcecaoInfo)

            Return objConfigGestaoFinImobEmailExcecaoInfo.Num_cgfiee

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same validation as Insert before the base update, so an info whose Obra_cgfiee
    ''' is Nothing is stopped before MyBase.Alter is called.
    ''' </summary>
    Public Sub Alter(ByVal objConfigGestaoFinImobEmailExcecaoInfo As ConfigGestaoFinImobEmailExcecaoInfo)

        Try
            ValidaDados(objConfigGestaoFinImobEmailExcecaoInfo)

            MyBase.Alter(objConfigGestaoFinImobEmailExcecaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '---------------------------------------------------------------------------------------------------
    ' Chama função de delete passando apenas a chave primária - Facilitando o processamento para VB6 e ASP
    '---------------------------------------------------------------------------------------------------
    Public Sub Delete(ByVal Num_cgfiee As Int64)
        Try
            ValidaDELETE(Num_cgfiee)

            ' Wraps the key in a new info with only Num_cgfiee set; its other fields keep their
            ' defaults. The call then goes to the overload that also removes the matching loaded
            ' row.
            Dim objConfigGestaoFinImobEmailExcecaoInfo As New ConfigGestaoFinImobEmailExcecaoInfo()

            objConfigGestaoFinImobEmailExcecaoInfo.Num_cgfiee = Num_cgfiee

            Delete(objConfigGestaoFinImobEmailExcecaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '---------------------------------------------------------------------------------------------------
    ' Utiliza a classe de info para deletar pela chave primária ( Delete com Primary Key )
    '---------------------------------------------------------------------------------------------------
    Public Sub Delete(ByVal objConfigGestaoFinImobEmailExcecaoInfo As ConfigGestaoFinImobEmailExcecaoInfo)
        Dim objConfigGestaoFinImobEmailExcecao As ConfigGestaoFinImobEmailExcecao = New ConfigGestaoFinImobEmailExcecao()

        Try
            ValidaDELETE(objConfigGestaoFinImobEmailExcecaoInfo.Num_cgfiee)

            ' The base delete runs first. Everything after it only touches the rows loaded in this
            ' entity, so a failure in the base call leaves them untouched.
            MyBase.Delete(objConfigGestaoFinImobEmailExcecaoInfo)

            ' Se a coleção está vazia, não há nada mais a fazer
            If Me.RowCount = 0 Then Return

            'Guarda a posicao atual e o filtro para restaurar depois
            ArmazenarPosicaoEFiltro()

            ' Filtra pelos registros que voce deseja deletar e chama o metodo Delete()
            Dim key As New ConfigGestaoFinImobEmailExcecaoInfo()
            ' A new info with only the key set, so FindByPrimaryKey matches on Num_cgfiee and
            ' nothing else from the caller's object.
            key.Num_cgfiee = objConfigGestaoFinImobEmailExcecaoInfo.Num_cgfiee

            MyBase.FindByPrimaryKey(key)

            If Not DefaultView.EOF Then
                ' adAffectCurrent limits both the delete and AcceptChanges to the one row that was
                ' found, leaving the other loaded rows and their pending changes as they are.
                DefaultView.Delete(AffectEnum.adAffectCurrent)
                AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            ' Restaura posicao atual e filtro
            RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Get InfoData"

    ''' <summary>
    ''' Copies the current row into a new info through the typed properties. Unlike AddNew(info), it
    ''' also copies Num_cgfiee, so its result can be passed to Delete or Alter by key.
    ''' </summary>
    Public Function GetInfoData() As ConfigGestaoFinImobEmailExcecaoInfo

        Dim objConfigGestaoFinImobEmailExcecaoInfo As ConfigGestaoFinImobEmailExcecaoInfo = New ConfigGestaoFinImobEmailExcecaoInfo

        ' The condition is false when EOF or BOF is true, that is, when there is no current
        ' row. In that case the info comes back with its defaults: 0 for the numbers and
        ' Nothing for Obra_cgfiee.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then

            objConfigGestaoFinImobEmailExcecaoInfo.Num_cgfiee = Num_cgfiee
            objConfigGestaoFinImobEmailExcecaoInfo.NumConfig_cgfiee = NumConfig_cgfiee
            objConfigGestaoFinImobEmailExcecaoInfo.Empresa_cgfiee = Empresa_cgfiee
            objConfigGestaoFinImobEmailExcecaoInfo.Obra_cgfiee = Obra_cgfiee
            objConfigGestaoFinImobEmailExcecaoInfo.NumVenda_cgfiee = NumVenda_cgfiee

        End If

        Return objConfigGestaoFinImobEmailExcecaoInfo

    End Function

#End Region

#Region "Parameters - Parameter Creation for Parameterized Queries"

    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each access, so each read yields a new
    ''' parameter. The names carry the @ that GetInsertCommand and AddJoinCondition strip to get
    ''' column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_cgfiee As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cgfiee", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumConfig_cgfiee As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumConfig_cgfiee", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_cgfiee As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cgfiee", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cgfiee As UAUADODB.Parameter
            Get
                ' Size 5 for the VarChar column. The numeric parameters pass 0 as their size.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cgfiee", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVenda_cgfiee As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVenda_cgfiee", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' ComClass makes this wrapper visible to COM. ColumnNamesCOM hands out one shared instance of
    ''' it per entity.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ConfigGestaoFinImobEmailExcecaoColumnNames

        Public ReadOnly Property Num_cgfiee As String
            Get
                Return ColumnNames.Num_cgfiee
            End Get
        End Property

        Public ReadOnly Property NumConfig_cgfiee As String
            Get
                Return ColumnNames.NumConfig_cgfiee
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfiee As String
            Get
                Return ColumnNames.Empresa_cgfiee
            End Get
        End Property

        Public ReadOnly Property Obra_cgfiee As String
            Get
                Return ColumnNames.Obra_cgfiee
            End Get
        End Property

        Public ReadOnly Property NumVenda_cgfiee As String
            Get
                Return ColumnNames.NumVenda_cgfiee
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys passed to IsColumnNull, SetColumnNull and GetField. They also
    ''' key the where, aggregate and join parameters, and each one equals the matching parameter
    ''' name without the @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_cgfiee As String = "Num_cgfiee"
        Public Const NumConfig_cgfiee As String = "NumConfig_cgfiee"
        Public Const Empresa_cgfiee As String = "Empresa_cgfiee"
        Public Const Obra_cgfiee As String = "Obra_cgfiee"
        Public Const NumVenda_cgfiee As String = "NumVenda_cgfiee"
    End Class


    ''' <summary>
    ''' A plain holder with one Field slot per column. Its only instance is the entity's fields
    ''' member.
    ''' </summary>
    Private Class MyFields
        Public Property Num_cgfiee As UAUADODB.Field
            Get
                Return _Num_cgfiee
            End Get
            Set(ByVal value As Field)
                _Num_cgfiee = value
            End Set
        End Property

        Private _Num_cgfiee As UAUADODB.Field

        Public Property NumConfig_cgfiee As UAUADODB.Field
            Get
                Return _NumConfig_cgfiee
            End Get
            Set(ByVal value As Field)
                _NumConfig_cgfiee = value
            End Set
        End Property

        Private _NumConfig_cgfiee As UAUADODB.Field

        Public Property Empresa_cgfiee As UAUADODB.Field
            Get
                Return _Empresa_cgfiee
            End Get
            Set(ByVal value As Field)
                _Empresa_cgfiee = value
            End Set
        End Property

        Private _Empresa_cgfiee As UAUADODB.Field

        Public Property Obra_cgfiee As UAUADODB.Field
            Get
                Return _Obra_cgfiee
            End Get
            Set(ByVal value As Field)
                _Obra_cgfiee = value
            End Set
        End Property

        Private _Obra_cgfiee As UAUADODB.Field

        Public Property NumVenda_cgfiee As UAUADODB.Field
            Get
                Return _NumVenda_cgfiee
            End Get
            Set(ByVal value As Field)
                _NumVenda_cgfiee = value
            End Set
        End Property

        Private _NumVenda_cgfiee As UAUADODB.Field

    End Class

#Region "WhereClause"

    ''' <summary>
    ''' Offers two ways to add a condition. The cached properties add each column's equality
    ''' condition at most once until WhereClauseReset. The TearOff properties add a new one on every
    ''' read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept, so every TearOff read goes through the same object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates a new equality WhereParameter and registers it at once with the
            ''' entity's Query under QuerySource. Reading it twice therefore adds two conditions on
            ''' Num_cgfiee.
            ''' </summary>
            Public ReadOnly Property Num_cgfiee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cgfiee, Parameters.Num_cgfiee, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumConfig_cgfiee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumConfig_cgfiee, Parameters.NumConfig_cgfiee, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cgfiee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cgfiee, Parameters.Empresa_cgfiee, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgfiee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cgfiee, Parameters.Obra_cgfiee, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_cgfiee() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVenda_cgfiee, Parameters.NumVenda_cgfiee, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and registers one condition. Later reads return that
        ''' same object without adding another.
        ''' </summary>
        Public ReadOnly Property Num_cgfiee() As WhereParameter
            Get
                If _Num_cgfiee_W Is Nothing Then
                    _Num_cgfiee_W = TearOff.Num_cgfiee
                End If
                Return _Num_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property NumConfig_cgfiee() As WhereParameter
            Get
                If _NumConfig_cgfiee_W Is Nothing Then
                    _NumConfig_cgfiee_W = TearOff.NumConfig_cgfiee
                End If
                Return _NumConfig_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfiee() As WhereParameter
            Get
                If _Empresa_cgfiee_W Is Nothing Then
                    _Empresa_cgfiee_W = TearOff.Empresa_cgfiee
                End If
                Return _Empresa_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgfiee() As WhereParameter
            Get
                If _Obra_cgfiee_W Is Nothing Then
                    _Obra_cgfiee_W = TearOff.Obra_cgfiee
                End If
                Return _Obra_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property NumVenda_cgfiee() As WhereParameter
            Get
                If _NumVenda_cgfiee_W Is Nothing Then
                    _NumVenda_cgfiee_W = TearOff.NumVenda_cgfiee
                End If
                Return _NumVenda_cgfiee_W
            End Get
        End Property

        Private _Num_cgfiee_W As WhereParameter = Nothing
        Private _NumConfig_cgfiee_W As WhereParameter = Nothing
        Private _Empresa_cgfiee_W As WhereParameter = Nothing
        Private _Obra_cgfiee_W As WhereParameter = Nothing
        Private _NumVenda_cgfiee_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters together with the query's where list. If only the list were
        ''' flushed, the next cached read would return a parameter no longer registered with the
        ''' Query, and its condition would be missing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_cgfiee_W = Nothing
            _NumConfig_cgfiee_W = Nothing
            _Empresa_cgfiee_W = Nothing
            _Obra_cgfiee_W = Nothing
            _NumVenda_cgfiee_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but the parameters go to the Query's aggregate list through
    ''' AddAggregateParameter, with no table source.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates and registers a new AggregateParameter for the column, so two
            ''' reads add two aggregates.
            ''' </summary>
            Public ReadOnly Property Num_cgfiee() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cgfiee, Parameters.Num_cgfiee)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumConfig_cgfiee() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumConfig_cgfiee, Parameters.NumConfig_cgfiee)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cgfiee() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cgfiee, Parameters.Empresa_cgfiee)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgfiee() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cgfiee, Parameters.Obra_cgfiee)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_cgfiee() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVenda_cgfiee, Parameters.NumVenda_cgfiee)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached: only the first read registers an aggregate. Later reads return that same
        ''' parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_cgfiee() As AggregateParameter
            Get
                If _Num_cgfiee_W Is Nothing Then
                    _Num_cgfiee_W = TearOff.Num_cgfiee
                End If
                Return _Num_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property NumConfig_cgfiee() As AggregateParameter
            Get
                If _NumConfig_cgfiee_W Is Nothing Then
                    _NumConfig_cgfiee_W = TearOff.NumConfig_cgfiee
                End If
                Return _NumConfig_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfiee() As AggregateParameter
            Get
                If _Empresa_cgfiee_W Is Nothing Then
                    _Empresa_cgfiee_W = TearOff.Empresa_cgfiee
                End If
                Return _Empresa_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgfiee() As AggregateParameter
            Get
                If _Obra_cgfiee_W Is Nothing Then
                    _Obra_cgfiee_W = TearOff.Obra_cgfiee
                End If
                Return _Obra_cgfiee_W
            End Get
        End Property

        Public ReadOnly Property NumVenda_cgfiee() As AggregateParameter
            Get
                If _NumVenda_cgfiee_W Is Nothing Then
                    _NumVenda_cgfiee_W = TearOff.NumVenda_cgfiee
                End If
                Return _NumVenda_cgfiee_W
            End Get
        End Property

        Private _Num_cgfiee_W As AggregateParameter = Nothing
        Private _NumConfig_cgfiee_W As AggregateParameter = Nothing
        Private _Empresa_cgfiee_W As AggregateParameter = Nothing
        Private _Obra_cgfiee_W As AggregateParameter = Nothing
        Private _NumVenda_cgfiee_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the Query's aggregate list together, so a later cached read
        ''' registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_cgfiee_W = Nothing
            _NumConfig_cgfiee_W = Nothing
            _Empresa_cgfiee_W = Nothing
            _Obra_cgfiee_W = Nothing
            _NumVenda_cgfiee_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy builds a new wrapper on every lookup, so the cached _J
    ''' fields last only as long as that wrapper. The conditions themselves live in
    ''' JoinParameter.JoinConditions, keyed by column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the query result; ClearResultColumn removes all of
        ''' them again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub


        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears both the JoinParameter's conditions and the cached references, so later property
        ''' reads build new conditions instead of returning ones already removed from the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_cgfiee_J = Nothing
            _NumConfig_cgfiee_J = Nothing
            _Empresa_cgfiee_J = Nothing
            _Obra_cgfiee_J = Nothing
            _NumVenda_cgfiee_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds a key from the column, adds a condition under it if none exists, and returns the
        ''' condition stored under that key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause, parameter "@Obra_cgfiee" gives the key "Obra_cgfiee".
                ' With a clause aliased A it gives "[A].[Obra_cgfiee]".
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim join As JoinCondition

            ' A key that is already present returns the existing condition unchanged, so a second
            ' call with a different Operand does not alter it.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                join = _joinparameter.JoinConditions(columnName)
            Else
                join = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff. Later reads on this
        ''' wrapper return the stored reference.
        ''' </summary>
        Public ReadOnly Property Num_cgfiee() As JoinCondition
            Get
                If _Num_cgfiee_J Is Nothing Then
                    _Num_cgfiee_J = TearOff.Num_cgfiee
                End If
                Return _Num_cgfiee_J
            End Get
        End Property

        Public ReadOnly Property NumConfig_cgfiee() As JoinCondition
            Get
                If _NumConfig_cgfiee_J Is Nothing Then
                    _NumConfig_cgfiee_J = TearOff.NumConfig_cgfiee
                End If
                Return _NumConfig_cgfiee_J
            End Get
        End Property

        Public ReadOnly Property Empresa_cgfiee() As JoinCondition
            Get
                If _Empresa_cgfiee_J Is Nothing Then
                    _Empresa_cgfiee_J = TearOff.Empresa_cgfiee
                End If
                Return _Empresa_cgfiee_J
            End Get
        End Property

        Public ReadOnly Property Obra_cgfiee() As JoinCondition
            Get
                If _Obra_cgfiee_J Is Nothing Then
                    _Obra_cgfiee_J = TearOff.Obra_cgfiee
                End If
                Return _Obra_cgfiee_J
            End Get
        End Property

        Public ReadOnly Property NumVenda_cgfiee() As JoinCondition
            Get
                If _NumVenda_cgfiee_J Is Nothing Then
                    _NumVenda_cgfiee_J = TearOff.NumVenda_cgfiee
                End If
                Return _NumVenda_cgfiee_J
            End Get
        End Property

        Private _Num_cgfiee_J As JoinCondition = Nothing
        Private _NumConfig_cgfiee_J As JoinCondition = Nothing
        Private _Empresa_cgfiee_J As JoinCondition = Nothing
        Private _Obra_cgfiee_J As JoinCondition = Nothing
        Private _NumVenda_cgfiee_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter


        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Keyed on the bare column name, the same key AddJoinCondition builds when
            ''' FromJoinClause is Nothing, so both routes share one entry per column.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_cgfiee() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_cgfiee) Then
                        where = _clause.JoinConditions(ColumnNames.Num_cgfiee)
                    Else
                        ' A new equality condition whose last argument is this table's name; it is
                        ' stored only when no condition under the column name exists yet.
                        where = New JoinCondition(ColumnNames.Num_cgfiee, Parameters.Num_cgfiee, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmailExcecao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumConfig_cgfiee() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumConfig_cgfiee) Then
                        where = _clause.JoinConditions(ColumnNames.NumConfig_cgfiee)
                    Else
                        where = New JoinCondition(ColumnNames.NumConfig_cgfiee, Parameters.NumConfig_cgfiee, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmailExcecao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cgfiee() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cgfiee) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_cgfiee)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_cgfiee, Parameters.Empresa_cgfiee, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmailExcecao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgfiee() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cgfiee) Then
                        where = _clause.JoinConditions(ColumnNames.Obra_cgfiee)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_cgfiee, Parameters.Obra_cgfiee, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmailExcecao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_cgfiee() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVenda_cgfiee) Then
                        where = _clause.JoinConditions(ColumnNames.NumVenda_cgfiee)
                    Else
                        where = New JoinCondition(ColumnNames.NumVenda_cgfiee, Parameters.NumVenda_cgfiee, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobEmailExcecao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' A list of join parameters from the DynamicQuery library, extended with a lookup by alias
    ''' that returns JoinClause wrappers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause for each lookup and Nothing for an alias not in the list, so
        ''' callers have to check the result before using it.
        ''' </summary>
        Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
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

End Class
