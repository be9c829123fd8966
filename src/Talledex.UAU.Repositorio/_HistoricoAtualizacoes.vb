' Maps the HistoricoAtualizacoes table onto a SqlClientEntity subclass. Typed and string-form
' properties read and write the current row of the loaded recordset, and the Info-based methods
' validate a HistoricoAtualizacoesInfo before handing it to the base class for insert, alter or
' delete. The Parameters class holds every parameter's name, type and size, and CreateParameters
' appends them in a fixed order that the insert, update and delete command builders rely on.
' Where, Aggregate and Joins are created on first read, one per entity, and register conditions on
' the entity's Query as their properties are read. Num_hista is both key and identity, so inserts
' leave it out of the column list and get it back through an output parameter.
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports UAUADODB


'	'/// <summary>
'	'/// Encapsulates access to the HistoricoAtualizacoes table.
'	'/// </summary>
Public MustInherit Class _HistoricoAtualizacoes
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column for this instance. Every typed getter and setter passes its
    ''' slot to GetField together with the column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete command
    ''' texts and every where registration read it, so it must be set before any of them runs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "HistoricoAtualizacoes"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The text is built from QuerySource alone, so the query has no WHERE and passes Nothing as
    ''' its parameter list.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose key equals Num_hista. The key value travels in listParams under the
    ''' Num_hista parameter, the text from CriaDeclaracaoParametros goes first, and the condition
    ''' from GetWherePrimaryKey is appended last.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_hista As Int32) As Boolean

        Dim listParams As New System.Collections.Specialized.ListDictionary()
        Dim whereClausePK As String = ""

        ' The parameter name and type come from the Parameters class, so this lookup binds the
        ' same "@Num_hista" parameter that the delete command uses.
        listParams.Add(_HistoricoAtualizacoes.Parameters.Num_hista, Num_hista)

        Dim sqlPK As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
        ' whereClausePK is still empty here, so sqlPK ends with "WHERE ". The condition is filled
        ' in on the next line and joined on the return, which gives the declarations, then SELECT
        ' ... WHERE, then the key condition.
        sqlPK = sqlPK & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereClausePK
        whereClausePK = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlPK & whereClausePK, listParams, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one HistoricoAtualizacoesColumnNames per entity instance. In VB a Static local in an
    ''' instance method keeps its value per object, so the first call creates the object and later
    ''' calls on the same entity reuse it.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoAtualizacoesColumnNames
        Static v_columnNames As HistoricoAtualizacoesColumnNames
        If v_columnNames Is Nothing Then
            v_columnNames = New HistoricoAtualizacoesColumnNames()
        End If
        Return v_columnNames
    End Function

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.Num_hista
    '''</summary>
    Public Overridable Property Num_hista() As Int32
        Get
            ' GetInteger reads the current row's value as Int32 from the field that GetField
            ' yields for the slot and column name. Every typed property below pairs a MyFields
            ' slot with its ColumnNames constant in the same way, in both getter and setter.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_hista, ColumnNames.Num_hista))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_hista, ColumnNames.Num_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.Objeto_hista
    '''</summary>
    Public Overridable Property Objeto_hista() As String
        Get
            ' Objeto_hista is one of the string columns that ValidaDadosNotNull requires to be
            ' non-Nothing on an info before AddNew, Insert or Alter proceed.
            Return MyBase.GetString(MyBase.GetField(fields.Objeto_hista, ColumnNames.Objeto_hista))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Objeto_hista, ColumnNames.Objeto_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.TipoAcao_hista
    '''</summary>
    Public Overridable Property TipoAcao_hista() As Byte
        Get
            ' TipoAcao_hista is read and written as a single Byte, matching the TinyInt parameter,
            ' so only values from 0 to 255 can pass through this property.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAcao_hista, ColumnNames.TipoAcao_hista))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAcao_hista, ColumnNames.TipoAcao_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.Versao_hista
    '''</summary>
    Public Overridable Property Versao_hista() As String
        Get
            ' Versao_hista is required by ValidaDadosNotNull, and its VarChar parameter is
            ' declared with size 20.
            Return MyBase.GetString(MyBase.GetField(fields.Versao_hista, ColumnNames.Versao_hista))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Versao_hista, ColumnNames.Versao_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.Computador_hista
    '''</summary>
    Public Overridable Property Computador_hista() As String
        Get
            ' Computador_hista is required by ValidaDadosNotNull, and its VarChar parameter is
            ' declared with size 100.
            Return MyBase.GetString(MyBase.GetField(fields.Computador_hista, ColumnNames.Computador_hista))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Computador_hista, ColumnNames.Computador_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.UsuarioAD_hista
    '''</summary>
    Public Overridable Property UsuarioAD_hista() As String
        Get
            ' UsuarioAD_hista is required by ValidaDadosNotNull, and its VarChar parameter is
            ' declared with size 100.
            Return MyBase.GetString(MyBase.GetField(fields.UsuarioAD_hista, ColumnNames.UsuarioAD_hista))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsuarioAD_hista, ColumnNames.UsuarioAD_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.UsuarioUAU_hista
    '''</summary>
    Public Overridable Property UsuarioUAU_hista() As String
        Get
            ' UsuarioUAU_hista is optional. AddNew(info) and GetInfoData copy it only when it is
            ' not null, and its parameter size is 8.
            Return MyBase.GetString(MyBase.GetField(fields.UsuarioUAU_hista, ColumnNames.UsuarioUAU_hista))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsuarioUAU_hista, ColumnNames.UsuarioUAU_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.DataAtualizacao_hista
    '''</summary>
    Public Overridable Property DataAtualizacao_hista() As DateTime
        Get
            ' DataAtualizacao_hista is a DateTime, so on an info it cannot be Nothing.
            ' ValidaDadosNotNull therefore compares it against a fixed date value instead.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAtualizacao_hista, ColumnNames.DataAtualizacao_hista))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAtualizacao_hista, ColumnNames.DataAtualizacao_hista), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to HistoricoAtualizacoes.NumHvbd_hista
    '''</summary>
    Public Overridable Property NumHvbd_hista() As Int32
        Get
            ' NumHvbd_hista is optional like UsuarioUAU_hista. A null on the info is carried to
            ' the row as a null instead of a zero.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumHvbd_hista, ColumnNames.NumHvbd_hista))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumHvbd_hista, ColumnNames.NumHvbd_hista), value)
        End Set
    End Property


    ''' <summary>
    ''' Gives a string view of Num_hista in which a null column and an empty string stand for each
    ''' other. Text other than empty is converted by SetIntegerAsString and stored through the typed
    ''' Num_hista setter. Setting "" and reading back therefore returns "".
    ''' </summary>
    Public Overridable Property s_Num_hista() As String
        Get
            ' The null check runs before formatting, so GetIntegerAsString is never reached for a
            ' null column.
            If MyBase.IsColumnNull(ColumnNames.Num_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hista, ColumnNames.Num_hista))
        End Get
        Set(ByVal value As String)
            ' VB's = operator treats Nothing as equal to String.Empty, so assigning either Nothing
            ' or "" makes the column null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_hista)
            Else
                Me.Num_hista = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty mapping as s_Num_hista. For a string column this means an empty
    ''' string can never be stored through this property, because it becomes a null.
    ''' </summary>
    Public Overridable Property s_Objeto_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Objeto_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Objeto_hista, ColumnNames.Objeto_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Objeto_hista)
            Else
                Me.Objeto_hista = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text passes through SetByteAsString before reaching the Byte setter, so the 0 to
    ''' 255 range of TipoAcao_hista applies to the converted value.
    ''' </summary>
    Public Overridable Property s_TipoAcao_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoAcao_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAcao_hista, ColumnNames.TipoAcao_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoAcao_hista)
            Else
                Me.TipoAcao_hista = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same mapping for Versao_hista. Clearing it here makes the row column null,
    ''' although ValidaDadosNotNull still requires the value on an info.
    ''' </summary>
    Public Overridable Property s_Versao_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Versao_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Versao_hista, ColumnNames.Versao_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Versao_hista)
            Else
                Me.Versao_hista = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same mapping for Computador_hista. A null column reads back as an empty string.
    ''' </summary>
    Public Overridable Property s_Computador_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Computador_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Computador_hista, ColumnNames.Computador_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Computador_hista)
            Else
                Me.Computador_hista = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same mapping for UsuarioAD_hista. A null column reads back as an empty string.
    ''' </summary>
    Public Overridable Property s_UsuarioAD_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsuarioAD_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioAD_hista, ColumnNames.UsuarioAD_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsuarioAD_hista)
            Else
                Me.UsuarioAD_hista = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same mapping for UsuarioUAU_hista, the optional 8-character column.
    ''' </summary>
    Public Overridable Property s_UsuarioUAU_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsuarioUAU_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioUAU_hista, ColumnNames.UsuarioUAU_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsuarioUAU_hista)
            Else
                Me.UsuarioUAU_hista = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading formats through GetDateTimeAsString and writing parses through SetDateTimeAsString,
    ''' so the text form of the date is whatever those base helpers produce and accept.
    ''' </summary>
    Public Overridable Property s_DataAtualizacao_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAtualizacao_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAtualizacao_hista, ColumnNames.DataAtualizacao_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAtualizacao_hista)
            Else
                Me.DataAtualizacao_hista = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same mapping as s_Num_hista for the optional NumHvbd_hista integer column.
    ''' </summary>
    Public Overridable Property s_NumHvbd_hista() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumHvbd_hista) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHvbd_hista, ColumnNames.NumHvbd_hista))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumHvbd_hista)
            Else
                Me.NumHvbd_hista = SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where and reused afterwards. Conditions registered through it
    ''' build up on this entity's Query until WhereClauseReset clears them.
    ''' </summary>
    Private m_Where As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If m_Where Is Nothing Then
                m_Where = New WhereClause(Me)
            End If
            Return m_Where
        End Get
    End Property

    ''' <summary>
    ''' Created on the first read of Aggregate and reused afterwards. Aggregate parameters build up
    ''' on the Query until AggregateClauseReset.
    ''' </summary>
    Private m_Aggregate As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If m_Aggregate Is Nothing Then
                m_Aggregate = New AggregateClause(Me)
            End If
            Return m_Aggregate
        End Get
    End Property

    ''' <summary>
    ''' Builds a parameterized INSERT that leaves out the identity column and reads the new key back
    ''' with SCOPE_IDENTITY into the Num_hista output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbFields As New System.Text.StringBuilder()
        Dim sbParams As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends Num_hista last. That position is what lets the final "?" in the
        ' text below bind to it, because ADO text commands bind "?" markers by order.
        Me.CreateParameters(cmd)

        ' Every parameter except Num_hista becomes a bracketed column name, with the "@" stripped,
        ' plus one "?" marker, in the same order. Column k therefore pairs with marker k.
        For Each param As Parameter In cmd.Parameters
            If param.Name <> Parameters.Num_hista.Name Then
                sbFields.Append("[")
                sbFields.Append(param.Name.Replace("@", ""))
                sbFields.Append("],")
                sbParams.Append("?,")
            End If
        Next
        Dim copyParam As Parameter = New ParameterClass()

        ' Num_hista is switched to an output parameter, so the value selected by SCOPE_IDENTITY
        ' after the insert comes back through it.
        cmd.Parameters(Parameters.Num_hista.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the eight non-key
        ' columns the text becomes INSERT INTO [HistoricoAtualizacoes]
        ' ([Objeto_hista],...,[NumHvbd_hista]) VALUES (?,?,?,?,?,?,?,?) SELECT ? =
        ' SCOPE_IDENTITY(). That is nine markers, matching the nine appended parameters in order.
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
        New Object() {Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same CreateParameters collection and order as the insert, and leaves the base
    ''' GetSQLUpdate to build the statement text from it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the command carries exactly one value. The text from
    ''' CriaDeclaracaoParametros comes first, and the DELETE with the base primary-key condition
    ''' follows it in the same CommandText.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereParamsSB As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_hista)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all nine parameters in a fixed order with Num_hista last. GetInsertCommand depends
    ''' on that last position for its trailing marker, and GetUpdateCommand hands this same
    ''' collection to GetSQLUpdate, so reordering changes what both commands bind.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Objeto_hista)
        cmd.Parameters.Append(Parameters.TipoAcao_hista)
        cmd.Parameters.Append(Parameters.Versao_hista)
        cmd.Parameters.Append(Parameters.Computador_hista)
        cmd.Parameters.Append(Parameters.UsuarioAD_hista)
        cmd.Parameters.Append(Parameters.UsuarioUAU_hista)
        cmd.Parameters.Append(Parameters.DataAtualizacao_hista)
        cmd.Parameters.Append(Parameters.NumHvbd_hista)
        cmd.Parameters.Append(Parameters.Num_hista)
    End Sub

    ''' <summary>
    ''' Num_hista is the only key column. This matches the single condition expected by
    ''' LoadByPrimaryKey and GetDeleteCommand, each of which supplies just that one parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_hista}
    End Function

    ''' <summary>
    ''' The identity column is the same as the key. For that reason GetInsertCommand skips it by
    ''' name and reads it back as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_hista
    End Function

    ''' <summary>
    ''' Positions the recordset on a zero-based row by rewinding and stepping forward. Indexes past
    ''' the end clamp to the last row, and zero or negative indexes clamp to the first.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        'Se o index for maior que o total de elementos
        'move para o ultimo item
        If Index >= Me.RowCount Then
            ' Rewind followed by RowCount - 1 moves lands on the last row. With RowCount 5 and
            ' Index 9 the loop runs i = 0 to 3, four moves, and ends on the fifth row. With
            ' RowCount 0, Index 0 takes this branch, the loop bound is -2, and nothing moves.
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            ' Zero and negative indexes both end on the first row after Rewind.
            Me.Rewind()
        Else
            ' Index moves after Rewind reach the row at that zero-based position. For example,
            ' Index 2 gives two moves and ends on the third row.
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private m_Joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first read and passed to Query.SetJoins at that moment, so the Query and this
    ''' property share one JoinsProxy. Later reads return the same instance without calling SetJoins
    ''' again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me.m_Joins Is Nothing) Then
                Me.m_Joins = New JoinsProxy()
                Me.Query.SetJoins(Me.m_Joins)
            End If
            Return Me.m_Joins
        End Get
    End Property


    ''' <summary>
    ''' Serves as the single validation step for AddNew, Insert and Alter. It runs the not-null
    ''' check, and the bare Throw rethrows the same exception, so callers see
    ''' ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoAtualizacoesInfo As HistoricoAtualizacoesInfo)
        Try
            ValidaDadosNotNull(objHistoricoAtualizacoesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_hista As Int32)
    End Sub

    ''' <summary>
    ''' Collects the name of every required value that is missing and raises them together in one
    ''' exception. Only Objeto_hista, Versao_hista, Computador_hista, UsuarioAD_hista and
    ''' DataAtualizacao_hista are checked; Num_hista, TipoAcao_hista, UsuarioUAU_hista and
    ''' NumHvbd_hista may hold anything.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoAtualizacoesInfo As HistoricoAtualizacoesInfo)
        Dim Msg As String = ""
        Try
            ' A string counts as missing only when it is Nothing. An empty string passes this
            ' check.
            If objHistoricoAtualizacoesInfo.Objeto_hista Is Nothing Then
                Msg = Msg & "Objeto_hista,"
            End If
            If objHistoricoAtualizacoesInfo.Versao_hista Is Nothing Then
                Msg = Msg & "Versao_hista,"
            End If
            If objHistoricoAtualizacoesInfo.Computador_hista Is Nothing Then
                Msg = Msg & "Computador_hista,"
            End If
            If objHistoricoAtualizacoesInfo.UsuarioAD_hista Is Nothing Then
                Msg = Msg & "UsuarioAD_hista,"
            End If
            ' DataAtualizacao_hista is a value type and cannot be Nothing, so it is compared with
            ' the DateTime that CDate produces from this literal. A match counts as missing.
            If objHistoricoAtualizacoesInfo.DataAtualizacao_hista = CDate("#12:00:00 AM#") Then
                Msg = Msg & "DataAtualizacao_hista,"
            End If
            ' Names build up with a trailing comma. For example, missing Objeto_hista and
            ' Versao_hista give "Objeto_hista,Versao_hista,", reported in one
            ' ExceptionValoresInvalidos with an empty first argument.
            If Msg <> "" Then
                Throw New ExceptionValoresInvalidos("", Msg)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info and then either updates the loaded row with the same key or starts a new
    ''' row, and copies the info's values into it. The result is a row in this entity's recordset.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoAtualizacoesInfo As HistoricoAtualizacoesInfo)
        Try
            ValidaDados(objHistoricoAtualizacoesInfo)

            If Me.RowCount <> 0 Then
                ' With rows loaded, FindByPrimaryKey searches for the info's key. If it is found,
                ' the assignments below overwrite that row instead of adding a second row with the
                ' same key.
                MyBase.FindByPrimaryKey(CType(objHistoricoAtualizacoesInfo, Info))

                ' EOF after the search means no loaded row matched, so a new row is started.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                ' No rows are loaded, so there is nothing to match and a new row is started.
                MyBase.AddNew()
            End If
            ' Num_hista is never copied from the info. A matched row keeps its loaded key, and
            ' this method does not set the key on a new row.
            Me.Objeto_hista = objHistoricoAtualizacoesInfo.Objeto_hista
            Me.TipoAcao_hista = objHistoricoAtualizacoesInfo.TipoAcao_hista
            Me.Versao_hista = objHistoricoAtualizacoesInfo.Versao_hista
            Me.Computador_hista = objHistoricoAtualizacoesInfo.Computador_hista
            Me.UsuarioAD_hista = objHistoricoAtualizacoesInfo.UsuarioAD_hista
            ' Nullable columns are copied by null state. A null on the info makes the row column
            ' null, instead of copying the info's default value.
            If objHistoricoAtualizacoesInfo.IsColumnNull(objHistoricoAtualizacoesInfo.ColumnNames().UsuarioUAU_hista) Then
                Me.SetColumnNull(objHistoricoAtualizacoesInfo.ColumnNames().UsuarioUAU_hista)
            Else
                Me.UsuarioUAU_hista = objHistoricoAtualizacoesInfo.UsuarioUAU_hista
            End If
            Me.DataAtualizacao_hista = objHistoricoAtualizacoesInfo.DataAtualizacao_hista
            If objHistoricoAtualizacoesInfo.IsColumnNull(objHistoricoAtualizacoesInfo.ColumnNames().NumHvbd_hista) Then
                Me.SetColumnNull(objHistoricoAtualizacoesInfo.ColumnNames().NumHvbd_hista)
            Else
                Me.NumHvbd_hista = objHistoricoAtualizacoesInfo.NumHvbd_hista
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, passes it to the base Insert, and returns the Num_hista the info holds
    ''' afterwards.
    ''' </summary>
    Public Overloads Function Insert(ByVal objHistoricoAtualizacoesInfo As HistoricoAtualizacoesInfo) As Int32
        Try
            ValidaDados(objHistoricoAtualizacoesInfo)

            MyBase.Insert(CType(objHistoricoAtualizacoesInfo, Info))

            ' The key is read from the info after MyBase.Insert returns, so it reflects any value
            ' the base call has written into the info.
            Return objHistoricoAtualizacoesInfo.Num_hista
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Runs the same validation as Insert, then passes the info to the base Alter. Nothing else is
    ''' done here.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objHistoricoAtualizacoesInfo As HistoricoAtualizacoesInfo)
        Try
            ValidaDados(objHistoricoAtualizacoesInfo)

            MyBase.Alter(CType(objHistoricoAtualizacoesInfo, Info))

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Fills only the key on a fresh info and calls the other overload. Num_hista is the only field
    ''' that overload's local lookup reads.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_hista As Int32)
        Try
            ValidaDELETE(Num_hista)

            Dim objInfo As New HistoricoAtualizacoesInfo()
            objInfo.Num_hista = Num_hista

            Me.Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from this entity's loaded
    ''' recordset if it is present, leaving the caller's position and filter as they were.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objHistoricoAtualizacoesInfo As HistoricoAtualizacoesInfo)
        Dim objHistoricoAtualizacoes As New HistoricoAtualizacoes
        Try
            ValidaDELETE(objHistoricoAtualizacoesInfo.Num_hista)

            ' The base delete runs first. The in-memory cleanup below runs only if that call
            ' returns without throwing.
            MyBase.Delete(CType(objHistoricoAtualizacoesInfo, Info))

            If Me.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back once the row is removed.
                Me.ArmazenarPosicaoEFiltro()

                Dim objInfo As New HistoricoAtualizacoesInfo()
                objInfo.Num_hista = objHistoricoAtualizacoesInfo.Num_hista

                ' A separate info with just the key is searched for, so no other field of the
                ' caller's info affects which row is found.
                MyBase.FindByPrimaryKey(CType(objInfo, Info))

                ' EOF after the search means the key is not among the loaded rows, so only the
                ' base delete happened. Otherwise the current row is deleted from the view and
                ' AcceptChanges is applied to that row alone, keeping the loaded rows in step with
                ' the table.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new HistoricoAtualizacoesInfo. It is the reverse of the
    ''' assignments in AddNew(info), except that Num_hista is included here.
    ''' </summary>
    Public Function GetInfoData() As HistoricoAtualizacoesInfo
        Dim objInfo As New HistoricoAtualizacoesInfo()
        ' Fields are copied unless the view is at BOF or EOF, which for an ADO recordset
        ' means it has no current row. In that case a default info is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objInfo.Num_hista = Me.Num_hista
            objInfo.Objeto_hista = Me.Objeto_hista
            objInfo.TipoAcao_hista = Me.TipoAcao_hista
            objInfo.Versao_hista = Me.Versao_hista
            objInfo.Computador_hista = Me.Computador_hista
            objInfo.UsuarioAD_hista = Me.UsuarioAD_hista
            ' The optional columns are copied only when not null. Otherwise the info keeps the
            ' value it was constructed with, instead of receiving whatever the typed getter
            ' returns for a null.
            If Not IsColumnNull("UsuarioUAU_hista") Then
                objInfo.UsuarioUAU_hista = Me.UsuarioUAU_hista
            End If
            objInfo.DataAtualizacao_hista = Me.DataAtualizacao_hista
            If Not IsColumnNull("NumHvbd_hista") Then
                objInfo.NumHvbd_hista = Me.NumHvbd_hista
            End If

        End If

        Return objInfo
    End Function


#Region "Parameters"
    ''' <summary>
    ''' Holds the ADO parameter definition of each column. Each property calls CriaADODBAParameter
    ''' on every access, so callers get the result of a fresh call rather than a stored field.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters
        Public Sub New()
        End Sub

        Public Shared ReadOnly Property Num_hista() As UAUADODB.Parameter
            Get
                ' The "@"-prefixed name is what GetInsertCommand strips to form a column name. The
                ' insert also compares against this name to skip the key.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_hista", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Objeto_hista() As UAUADODB.Parameter
            Get
                ' VarChar parameters carry a size: Objeto_hista 50, Versao_hista 20,
                ' Computador_hista and UsuarioAD_hista 100, and UsuarioUAU_hista 8. Int, TinyInt
                ' and DateTime pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Objeto_hista", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAcao_hista() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAcao_hista", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Versao_hista() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Versao_hista", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Computador_hista() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Computador_hista", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioAD_hista() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioAD_hista", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioUAU_hista() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioUAU_hista", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAtualizacao_hista() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAtualizacao_hista", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumHvbd_hista() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumHvbd_hista", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region


    ''' <summary>
    ''' Exposes the same column name strings as ColumnNames, but as instance properties on a
    ''' ComClass. ColumnNames itself is marked ComVisible(False) and holds only constants, so COM
    ''' clients reach the names through this class, via ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class HistoricoAtualizacoesColumnNames
        Public Sub New()
        End Sub

        Public ReadOnly Property Num_hista() As String
            Get
                Return ColumnNames.Num_hista
            End Get
        End Property

        Public ReadOnly Property Objeto_hista() As String
            Get
                Return ColumnNames.Objeto_hista
            End Get
        End Property

        Public ReadOnly Property TipoAcao_hista() As String
            Get
                Return ColumnNames.TipoAcao_hista
            End Get
        End Property

        Public ReadOnly Property Versao_hista() As String
            Get
                Return ColumnNames.Versao_hista
            End Get
        End Property

        Public ReadOnly Property Computador_hista() As String
            Get
                Return ColumnNames.Computador_hista
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_hista() As String
            Get
                Return ColumnNames.UsuarioAD_hista
            End Get
        End Property

        Public ReadOnly Property UsuarioUAU_hista() As String
            Get
                Return ColumnNames.UsuarioUAU_hista
            End Get
        End Property

        Public ReadOnly Property DataAtualizacao_hista() As String
            Get
                Return ColumnNames.DataAtualizacao_hista
            End Get
        End Property

        Public ReadOnly Property NumHvbd_hista() As String
            Get
                Return ColumnNames.NumHvbd_hista
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The constants are used as recordset column names in GetField and IsColumnNull, and as keys
    ''' in the join condition lookups, so each must equal the table's column name exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Num_hista As String = "Num_hista"
        Public Const Objeto_hista As String = "Objeto_hista"
        Public Const TipoAcao_hista As String = "TipoAcao_hista"
        Public Const Versao_hista As String = "Versao_hista"
        Public Const Computador_hista As String = "Computador_hista"
        Public Const UsuarioAD_hista As String = "UsuarioAD_hista"
        Public Const UsuarioUAU_hista As String = "UsuarioUAU_hista"
        Public Const DataAtualizacao_hista As String = "DataAtualizacao_hista"
        Public Const NumHvbd_hista As String = "NumHvbd_hista"

    End Class

    ''' <summary>
    ''' The auto-properties start as Nothing and are not assigned anywhere in this class. They reach
    ''' the base class only as the first argument of GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Num_hista() As UAUADODB.Field
        Public Property Objeto_hista() As UAUADODB.Field
        Public Property TipoAcao_hista() As UAUADODB.Field
        Public Property Versao_hista() As UAUADODB.Field
        Public Property Computador_hista() As UAUADODB.Field
        Public Property UsuarioAD_hista() As UAUADODB.Field
        Public Property UsuarioUAU_hista() As UAUADODB.Field
        Public Property DataAtualizacao_hista() As UAUADODB.Field
        Public Property NumHvbd_hista() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds equality filters on this entity's Query. Each column property caches the
    ''' WhereParameter it gets from TearOff, so repeated reads return the same object and register
    ''' it only once.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. The TearOff properties
        ''' themselves do not cache anything.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_hista() As WhereParameter
                Get
                    ' Every access creates and registers a new Equal parameter, so reading
                    ' this property twice adds two conditions on the column. The cached
                    ' properties of WhereClause call it once per column.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_hista, Parameters.Num_hista, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource table name.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Objeto_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Objeto_hista, Parameters.Objeto_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoAcao_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoAcao_hista, Parameters.TipoAcao_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Versao_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Versao_hista, Parameters.Versao_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Computador_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Computador_hista, Parameters.Computador_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsuarioAD_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsuarioAD_hista, Parameters.UsuarioAD_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsuarioUAU_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsuarioUAU_hista, Parameters.UsuarioUAU_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataAtualizacao_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAtualizacao_hista, Parameters.DataAtualizacao_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumHvbd_hista() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumHvbd_hista, Parameters.NumHvbd_hista, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            ''' <summary>
            ''' Points back to the owning WhereClause, which is how each TearOff property reaches
            ''' the entity's Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers an Equal condition on Num_hista through TearOff. Later reads
        ''' return that same object without registering again, until WhereClauseReset clears the
        ''' cache.
        ''' </summary>
        Public ReadOnly Property Num_hista() As WhereParameter
            Get
                If m_Num_hista_W Is Nothing Then
                    m_Num_hista_W = TearOff.Num_hista
                End If
                Return m_Num_hista_W
            End Get
        End Property

        Public ReadOnly Property Objeto_hista() As WhereParameter
            Get
                If m_Objeto_hista_W Is Nothing Then
                    m_Objeto_hista_W = TearOff.Objeto_hista
                End If
                Return m_Objeto_hista_W
            End Get
        End Property

        Public ReadOnly Property TipoAcao_hista() As WhereParameter
            Get
                If m_TipoAcao_hista_W Is Nothing Then
                    m_TipoAcao_hista_W = TearOff.TipoAcao_hista
                End If
                Return m_TipoAcao_hista_W
            End Get
        End Property

        Public ReadOnly Property Versao_hista() As WhereParameter
            Get
                If m_Versao_hista_W Is Nothing Then
                    m_Versao_hista_W = TearOff.Versao_hista
                End If
                Return m_Versao_hista_W
            End Get
        End Property

        Public ReadOnly Property Computador_hista() As WhereParameter
            Get
                If m_Computador_hista_W Is Nothing Then
                    m_Computador_hista_W = TearOff.Computador_hista
                End If
                Return m_Computador_hista_W
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_hista() As WhereParameter
            Get
                If m_UsuarioAD_hista_W Is Nothing Then
                    m_UsuarioAD_hista_W = TearOff.UsuarioAD_hista
                End If
                Return m_UsuarioAD_hista_W
            End Get
        End Property

        Public ReadOnly Property UsuarioUAU_hista() As WhereParameter
            Get
                If m_UsuarioUAU_hista_W Is Nothing Then
                    m_UsuarioUAU_hista_W = TearOff.UsuarioUAU_hista
                End If
                Return m_UsuarioUAU_hista_W
            End Get
        End Property

        Public ReadOnly Property DataAtualizacao_hista() As WhereParameter
            Get
                If m_DataAtualizacao_hista_W Is Nothing Then
                    m_DataAtualizacao_hista_W = TearOff.DataAtualizacao_hista
                End If
                Return m_DataAtualizacao_hista_W
            End Get
        End Property

        Public ReadOnly Property NumHvbd_hista() As WhereParameter
            Get
                If m_NumHvbd_hista_W Is Nothing Then
                    m_NumHvbd_hista_W = TearOff.NumHvbd_hista
                End If
                Return m_NumHvbd_hista_W
            End Get
        End Property

        ''' <summary>
        ''' Cache fields for the column properties above. A Nothing value means the next read will
        ''' register a new condition.
        ''' </summary>
        Private m_Num_hista_W As WhereParameter = Nothing
        Private m_Objeto_hista_W As WhereParameter = Nothing
        Private m_TipoAcao_hista_W As WhereParameter = Nothing
        Private m_Versao_hista_W As WhereParameter = Nothing
        Private m_Computador_hista_W As WhereParameter = Nothing
        Private m_UsuarioAD_hista_W As WhereParameter = Nothing
        Private m_UsuarioUAU_hista_W As WhereParameter = Nothing
        Private m_DataAtualizacao_hista_W As WhereParameter = Nothing
        Private m_NumHvbd_hista_W As WhereParameter = Nothing


        ''' <summary>
        ''' Both halves are needed. Clearing only these caches would leave the old conditions in the
        ''' Query, and flushing only the Query would leave cached parameters that the properties
        ''' would return without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            m_Num_hista_W = Nothing
            m_Objeto_hista_W = Nothing
            m_TipoAcao_hista_W = Nothing
            m_Versao_hista_W = Nothing
            m_Computador_hista_W = Nothing
            m_UsuarioAD_hista_W = Nothing
            m_UsuarioUAU_hista_W = Nothing
            m_DataAtualizacao_hista_W = Nothing
            m_NumHvbd_hista_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition. It is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Each column property caches the
    ''' AggregateParameter from TearOff, so one column is registered once per reset cycle.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. Its properties are the
        ''' uncached path.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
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

            ''' <summary>
            ''' Each read creates a new AggregateParameter and adds it to the Query through
            ''' AddAggregateParameter. Unlike where parameters, no table name is passed when
            ''' registering.
            ''' </summary>
            Public ReadOnly Property Num_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_hista, Parameters.Num_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Objeto_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Objeto_hista, Parameters.Objeto_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property TipoAcao_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoAcao_hista, Parameters.TipoAcao_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Versao_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Versao_hista, Parameters.Versao_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Computador_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Computador_hista, Parameters.Computador_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property UsuarioAD_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioAD_hista, Parameters.UsuarioAD_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property UsuarioUAU_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioUAU_hista, Parameters.UsuarioUAU_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property DataAtualizacao_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAtualizacao_hista, Parameters.DataAtualizacao_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumHvbd_hista() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumHvbd_hista, Parameters.NumHvbd_hista)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers an aggregate on Num_hista through TearOff. Later reads return
        ''' the cached parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_hista() As AggregateParameter
            Get
                If m_Num_hista_W Is Nothing Then
                    m_Num_hista_W = TearOff.Num_hista
                End If
                Return m_Num_hista_W
            End Get
        End Property

        Public ReadOnly Property Objeto_hista() As AggregateParameter
            Get
                If m_Objeto_hista_W Is Nothing Then
                    m_Objeto_hista_W = TearOff.Objeto_hista
                End If
                Return m_Objeto_hista_W
            End Get
        End Property

        Public ReadOnly Property TipoAcao_hista() As AggregateParameter
            Get
                If m_TipoAcao_hista_W Is Nothing Then
                    m_TipoAcao_hista_W = TearOff.TipoAcao_hista
                End If
                Return m_TipoAcao_hista_W
            End Get
        End Property

        Public ReadOnly Property Versao_hista() As AggregateParameter
            Get
                If m_Versao_hista_W Is Nothing Then
                    m_Versao_hista_W = TearOff.Versao_hista
                End If
                Return m_Versao_hista_W
            End Get
        End Property

        Public ReadOnly Property Computador_hista() As AggregateParameter
            Get
                If m_Computador_hista_W Is Nothing Then
                    m_Computador_hista_W = TearOff.Computador_hista
                End If
                Return m_Computador_hista_W
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_hista() As AggregateParameter
            Get
                If m_UsuarioAD_hista_W Is Nothing Then
                    m_UsuarioAD_hista_W = TearOff.UsuarioAD_hista
                End If
                Return m_UsuarioAD_hista_W
            End Get
        End Property

        Public ReadOnly Property UsuarioUAU_hista() As AggregateParameter
            Get
                If m_UsuarioUAU_hista_W Is Nothing Then
                    m_UsuarioUAU_hista_W = TearOff.UsuarioUAU_hista
                End If
                Return m_UsuarioUAU_hista_W
            End Get
        End Property

        Public ReadOnly Property DataAtualizacao_hista() As AggregateParameter
            Get
                If m_DataAtualizacao_hista_W Is Nothing Then
                    m_DataAtualizacao_hista_W = TearOff.DataAtualizacao_hista
                End If
                Return m_DataAtualizacao_hista_W
            End Get
        End Property

        Public ReadOnly Property NumHvbd_hista() As AggregateParameter
            Get
                If m_NumHvbd_hista_W Is Nothing Then
                    m_NumHvbd_hista_W = TearOff.NumHvbd_hista
                End If
                Return m_NumHvbd_hista_W
            End Get
        End Property

        Private m_Num_hista_W As AggregateParameter = Nothing
        Private m_Objeto_hista_W As AggregateParameter = Nothing
        Private m_TipoAcao_hista_W As AggregateParameter = Nothing
        Private m_Versao_hista_W As AggregateParameter = Nothing
        Private m_Computador_hista_W As AggregateParameter = Nothing
        Private m_UsuarioAD_hista_W As AggregateParameter = Nothing
        Private m_UsuarioUAU_hista_W As AggregateParameter = Nothing
        Private m_DataAtualizacao_hista_W As AggregateParameter = Nothing
        Private m_NumHvbd_hista_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregate list together, for the same reason
        ''' as WhereClauseReset: either step alone would leave the two out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            m_Num_hista_W = Nothing
            m_Objeto_hista_W = Nothing
            m_TipoAcao_hista_W = Nothing
            m_Versao_hista_W = Nothing
            m_Computador_hista_W = Nothing
            m_UsuarioAD_hista_W = Nothing
            m_UsuarioUAU_hista_W = Nothing
            m_DataAtualizacao_hista_W = Nothing
            m_NumHvbd_hista_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter and builds join conditions on it. The conditions are stored in the
    ''' JoinParameter's JoinConditions dictionary, so every JoinClause over the same parameter sees
    ''' the same set.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff object is bound to the JoinParameter rather than to this clause, so its
        ''' lookups and additions go straight to the shared dictionary.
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
        ''' Passes the column name straight to the JoinParameter, which records it as a result
        ''' column from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the dictionary and the cached condition fields together, so the column
        ''' properties create fresh conditions on their next read instead of returning removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me.Num_hista_J = Nothing
            Me.Objeto_hista_J = Nothing
            Me.TipoAcao_hista_J = Nothing
            Me.Versao_hista_J = Nothing
            Me.Computador_hista_J = Nothing
            Me.UsuarioAD_hista_J = Nothing
            Me.UsuarioUAU_hista_J = Nothing
            Me.DataAtualizacao_hista_J = Nothing
            Me.NumHvbd_hista_J = Nothing

        End Sub

        ''' <summary>
        ''' Returns the condition keyed by a column, which can be qualified by another join's alias.
        ''' A new condition is created only when the key is not yet present.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jCondition As JoinCondition
            Dim FromAlias As String

            If FromJoinClause Is Nothing Then

                ' With no source clause, the key is the bare column name. For example,
                ' "@Num_hista" gives "Num_hista", the same key the TearOff properties look up.
                FromAlias = ColumnParameter.Name.Replace("@", "")

            Else

                ' With a source clause whose JoinedAlias is "H", "@Num_hista" becomes
                ' "[H].[Num_hista]". Conditions from different joins on the same column therefore
                ' get different keys.
                FromAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

            End If

            ' When the key already exists, the stored condition is returned unchanged, so the
            ' Operand passed on a repeat call is not applied.
            If Not Me._joinparameter.JoinConditions.ContainsKey(FromAlias) Then

                ' New conditions here pass Nothing as the last argument. The TearOff properties
                ' pass "HistoricoAtualizacoes" in that position.
                jCondition = New JoinCondition(FromAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jCondition)

            Else

                jCondition = Me._joinparameter.JoinConditions(FromAlias)

            End If

            Return jCondition

        End Function

        ''' <summary>
        ''' The first read goes through TearOff, which finds or creates the condition in the
        ''' dictionary. The result is cached until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Num_hista() As JoinCondition
            Get
                If Num_hista_J Is Nothing Then
                    Num_hista_J = TearOff.Num_hista
                End If
                Return Num_hista_J
            End Get
        End Property

        Public ReadOnly Property Objeto_hista() As JoinCondition
            Get
                If Objeto_hista_J Is Nothing Then
                    Objeto_hista_J = TearOff.Objeto_hista
                End If
                Return Objeto_hista_J
            End Get
        End Property

        Public ReadOnly Property TipoAcao_hista() As JoinCondition
            Get
                If TipoAcao_hista_J Is Nothing Then
                    TipoAcao_hista_J = TearOff.TipoAcao_hista
                End If
                Return TipoAcao_hista_J
            End Get
        End Property

        Public ReadOnly Property Versao_hista() As JoinCondition
            Get
                If Versao_hista_J Is Nothing Then
                    Versao_hista_J = TearOff.Versao_hista
                End If
                Return Versao_hista_J
            End Get
        End Property

        Public ReadOnly Property Computador_hista() As JoinCondition
            Get
                If Computador_hista_J Is Nothing Then
                    Computador_hista_J = TearOff.Computador_hista
                End If
                Return Computador_hista_J
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_hista() As JoinCondition
            Get
                If UsuarioAD_hista_J Is Nothing Then
                    UsuarioAD_hista_J = TearOff.UsuarioAD_hista
                End If
                Return UsuarioAD_hista_J
            End Get
        End Property

        Public ReadOnly Property UsuarioUAU_hista() As JoinCondition
            Get
                If UsuarioUAU_hista_J Is Nothing Then
                    UsuarioUAU_hista_J = TearOff.UsuarioUAU_hista
                End If
                Return UsuarioUAU_hista_J
            End Get
        End Property

        Public ReadOnly Property DataAtualizacao_hista() As JoinCondition
            Get
                If DataAtualizacao_hista_J Is Nothing Then
                    DataAtualizacao_hista_J = TearOff.DataAtualizacao_hista
                End If
                Return DataAtualizacao_hista_J
            End Get
        End Property

        Public ReadOnly Property NumHvbd_hista() As JoinCondition
            Get
                If NumHvbd_hista_J Is Nothing Then
                    NumHvbd_hista_J = TearOff.NumHvbd_hista
                End If
                Return NumHvbd_hista_J
            End Get
        End Property

        ''' <summary>
        ''' Finds or creates the Equal condition for each column, keyed by the bare column name in
        ''' the JoinParameter's dictionary. Repeated reads therefore return the same condition
        ''' instead of adding a new one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.Num_hista)

                    Else

                        ' The new condition uses the Equal operand and names HistoricoAtualizacoes
                        ' as its last argument. It is stored in the JoinParameter, so the next
                        ' lookup through any JoinClause over that parameter finds it.
                        condition = New JoinCondition(ColumnNames.Num_hista, Parameters.Num_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Objeto_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Objeto_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.Objeto_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.Objeto_hista, Parameters.Objeto_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoAcao_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoAcao_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.TipoAcao_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.TipoAcao_hista, Parameters.TipoAcao_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Versao_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Versao_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.Versao_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.Versao_hista, Parameters.Versao_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Computador_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Computador_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.Computador_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.Computador_hista, Parameters.Computador_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsuarioAD_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsuarioAD_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.UsuarioAD_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.UsuarioAD_hista, Parameters.UsuarioAD_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsuarioUAU_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsuarioUAU_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.UsuarioUAU_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.UsuarioUAU_hista, Parameters.UsuarioUAU_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataAtualizacao_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAtualizacao_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.DataAtualizacao_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.DataAtualizacao_hista, Parameters.DataAtualizacao_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumHvbd_hista() As JoinCondition
                Get
                    Dim condition As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumHvbd_hista) Then

                        condition = Me._clause.JoinConditions(ColumnNames.NumHvbd_hista)

                    Else

                        condition = New JoinCondition(ColumnNames.NumHvbd_hista, Parameters.NumHvbd_hista, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoAtualizacoes")
                        Me._clause.AddJoinCondition(condition)

                    End If

                    Return condition
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary every property here reads and
            ''' writes.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter


        ''' <summary>
        ''' Per-clause caches filled by the column properties and cleared by ClearJoinConditions.
        ''' The conditions themselves stay in the JoinParameter's dictionary.
        ''' </summary>
        Private Num_hista_J As JoinCondition = Nothing
        Private Objeto_hista_J As JoinCondition = Nothing
        Private TipoAcao_hista_J As JoinCondition = Nothing
        Private Versao_hista_J As JoinCondition = Nothing
        Private Computador_hista_J As JoinCondition = Nothing
        Private UsuarioAD_hista_J As JoinCondition = Nothing
        Private UsuarioUAU_hista_J As JoinCondition = Nothing
        Private DataAtualizacao_hista_J As JoinCondition = Nothing
        Private NumHvbd_hista_J As JoinCondition = Nothing

    End Class

    ''' <summary>
    ''' Lets callers index the registered joins by alias and get a JoinClause typed to this table's
    ''' columns. The proxy itself is the list handed to Query.SetJoins.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it.
        ''' </summary>
        Public Shadows Default ReadOnly Property _JoinClause(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on each lookup, so its cached fields do not carry
                    ' over between lookups. The conditions live in the shared JoinParameter, and
                    ' the TearOff lookups find them again.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
