' Maps one database table with a six-column composite key onto an ADO-based entity that loads
' rows, exposes typed and string accessors for each column, and builds the insert, update and
' delete commands the base class runs. The insert and update builders both take their column set
' and order from CreateParameters, and GetDeleteCommand appends the same six parameters in the
' same order, so parameter positions line up across all three. The Info-object methods (AddNew,
' Insert, Alter, Delete) validate first, then delegate to the base class, and after a delete they
' also remove the matching row from the rows already loaded. The nested WhereClause,
' AggregateClause and JoinClause classes register conditions on the entity's shared Query object,
' and their cached properties make each column register once until a reset. The nested Parameters
' and ColumnNames classes supply the parameter definitions and column-name strings that every
' other part uses.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base. The concrete DistribuicaoLucroGeradaSocioTransfBco type is the one created inside
''' Delete(info).
''' </summary>
Public MustInherit Class _DistribuicaoLucroGeradaSocioTransfBco
Inherits SqlClientEntity

  ''' <summary>
  ''' Holds one Field slot per column. Every typed accessor passes its slot to GetField together
  ''' with the column name.
  ''' </summary>
  Private fields As MyFields = New MyFields()

#Region " Constructor "

  Public Sub New() 
    ' QuerySource becomes the table name in LoadAll, LoadByPrimaryKey and all three command
    ' builders. It is also the table under which the WhereClause tear-offs register their
    ' conditions, so it must be set before any of those run.
    Me.QuerySource = "DistribuicaoLucroGeradaSocioTransfBco"
  End Sub

#End Region

#Region "AddNew"
  Public Overrides Sub AddNew()
     ' Passes straight through to the base class. The AddNew(info) overload below calls
     ' MyBase.AddNew directly, so changes made here do not affect that overload.
     MyBase.AddNew()
  End Sub
#End Region

#Region "LoadAll"

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_SimpleGetAll.cst ]

  ''' <summary>
  ''' Carrega todas as linhas no Banco de Dados.
  ''' </summary>
  ''' <returns><c>True</c> Se bem sucedido, <c>False</c> caso contrário.</returns>
  Public Function LoadAll() As Boolean
    ' Runs with no parameters and no filter, so every row of the table is loaded. The Boolean
    ' comes unchanged from LoadFromSql.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
  End Function

#End Region

#Region "LoadByPrimaryKey"

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_SelectByPrimaryKey.cst ]

  ''' <summary>
  ''' Carrega uma única linha do Banco de Dados.
  ''' </summary>
  ''' <returns><c>True</c> Se bem sucedido, <c>False</c> caso contrário.</returns>
  Public Overridable Function LoadByPrimaryKey( _
      ByVal BcoDebTb_dlgst As Int16, _
      ByVal ContaDebTb_dlgst As String, _
      ByVal DataTb_dlgst As DateTime, _
      ByVal EmpresaTb_dlgst As Int16, _
      ByVal Id_dlgst As Int32, _
      ByVal NumDocTb_dlgst As String _
  ) As Boolean


    ' Maps parameter definitions to the values to bind. CriaDeclaracaoParametros turns this map
    ' into the declaration text that is placed ahead of the SELECT.
    Dim parms As ListDictionary = New ListDictionary()
    Dim whereParameterListDictionary As String = String.empty

    ' The values are added in the order Id, Empresa, NumDoc, Data, BcoDeb, ContaDeb. This matches
    ' CreateParameters, not the argument order of this method's signature.
    parms.Add(_DistribuicaoLucroGeradaSocioTransfBco.Parameters.Id_dlgst,Id_dlgst)
    parms.Add(_DistribuicaoLucroGeradaSocioTransfBco.Parameters.EmpresaTb_dlgst,EmpresaTb_dlgst)
    parms.Add(_DistribuicaoLucroGeradaSocioTransfBco.Parameters.NumDocTb_dlgst,NumDocTb_dlgst)
    parms.Add(_DistribuicaoLucroGeradaSocioTransfBco.Parameters.DataTb_dlgst,DataTb_dlgst)
    parms.Add(_DistribuicaoLucroGeradaSocioTransfBco.Parameters.BcoDebTb_dlgst,BcoDebTb_dlgst)
    parms.Add(_DistribuicaoLucroGeradaSocioTransfBco.Parameters.ContaDebTb_dlgst,ContaDebTb_dlgst)
    ' The declaration text goes first so that the SELECT that follows can refer to the declared
    ' parameters.
    Dim sql as string = UAUADODBUtil.CriaDeclaracaoParametros(parms)
    ' At this point whereParameterListDictionary is still the empty string, so this line appends
    ' only the text up to "WHERE ". The key condition is attached in the final Return.
    sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereParameterListDictionary
    ' In Visual Basic, member names are case-insensitive, so this is the same GetWherePrimaryKey
    ' that GetDeleteCommand calls. Loading by key and deleting therefore share one condition text.
    whereParameterListDictionary = me.getWherePrimaryKey

    ' The query text is declarations + SELECT ... WHERE + key condition, run with the same parms
    ' map that produced the declarations.
    Return MyBase.LoadFromSql(sql + whereParameterListDictionary, parms)
  End Function

#End Region

  ''' <summary>
  ''' Created on the first call to ColumnNamesCOM and reused for the rest of the entity's life.
  ''' </summary>
  Private _clsColumnNames As DistribuicaoLucroGeradaSocioTransfBcoColumnNames
#Region "Acessores Públicos Para Os Nomes das Colunas Via Entidade de Negócio"

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_GetColumnNames_Properties.cst ]
  ''' <summary>
  ''' Todos os nomes de coluna dentro da tabela do banco de dados associado com essa entidade.
  ''' </summary>
  Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaSocioTransfBcoColumnNames
    ' Lazy creation: every call after the first returns the same instance.
    If _clsColumnNames Is Nothing Then
      _clsColumnNames = New DistribuicaoLucroGeradaSocioTransfBcoColumnNames
    End If
   Return _clsColumnNames
  End Function

#End Region

#Region "Propriedades Públicas Mapeadas Para o Banco de Dados"

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_PrivateMember_Properties.cst ]
  ''' <summary>
  ''' Mapeia para a coluna DistribuicaoLucroGeradaSocioTransfBco.Id_dlgst
  ''' </summary>
  Public Overridable Property Id_dlgst() As Int32
    Get
      ' Pattern shared by all six typed accessors. GetField resolves the column from the MyFields
      ' slot and the name, and the typed Get/Set helper then reads or writes the current row.
      Return MyBase.GetInteger(MyBase.GetField(fields.Id_dlgst, "Id_dlgst"))
    End Get
    Set(Byval Value As Int32)
      MyBase.SetInteger(MyBase.GetField(fields.Id_dlgst, "Id_dlgst"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Mapeia para a coluna DistribuicaoLucroGeradaSocioTransfBco.EmpresaTb_dlgst
  ''' </summary>
  Public Overridable Property EmpresaTb_dlgst() As Int16
    Get
      ' The column is Int16, so only values from -32768 to 32767 can be assigned through this
      ' property. BcoDebTb_dlgst has the same range.
      Return MyBase.GetShort(MyBase.GetField(fields.EmpresaTb_dlgst, "EmpresaTb_dlgst"))
    End Get
    Set(Byval Value As Int16)
      MyBase.SetShort(MyBase.GetField(fields.EmpresaTb_dlgst, "EmpresaTb_dlgst"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Mapeia para a coluna DistribuicaoLucroGeradaSocioTransfBco.NumDocTb_dlgst
  ''' </summary>
  Public Overridable Property NumDocTb_dlgst() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.NumDocTb_dlgst, "NumDocTb_dlgst"))
    End Get
    Set(Byval Value As String)
      MyBase.SetString(MyBase.GetField(fields.NumDocTb_dlgst, "NumDocTb_dlgst"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Mapeia para a coluna DistribuicaoLucroGeradaSocioTransfBco.DataTb_dlgst
  ''' </summary>
  Public Overridable Property DataTb_dlgst() As DateTime
    Get
      ' Reads the date of the current row through GetDateTime. For a null column, use
      ' s_DataTb_dlgst, which returns an empty string.
      Return MyBase.GetDateTime(MyBase.GetField(fields.DataTb_dlgst, "DataTb_dlgst"))
    End Get
    Set(Byval Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(fields.DataTb_dlgst, "DataTb_dlgst"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Mapeia para a coluna DistribuicaoLucroGeradaSocioTransfBco.BcoDebTb_dlgst
  ''' </summary>
  Public Overridable Property BcoDebTb_dlgst() As Int16
    Get
      Return MyBase.GetShort(MyBase.GetField(fields.BcoDebTb_dlgst, "BcoDebTb_dlgst"))
    End Get
    Set(Byval Value As Int16)
      MyBase.SetShort(MyBase.GetField(fields.BcoDebTb_dlgst, "BcoDebTb_dlgst"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Mapeia para a coluna DistribuicaoLucroGeradaSocioTransfBco.ContaDebTb_dlgst
  ''' </summary>
  Public Overridable Property ContaDebTb_dlgst() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.ContaDebTb_dlgst, "ContaDebTb_dlgst"))
    End Get
    Set(Byval Value As String)
      MyBase.SetString(MyBase.GetField(fields.ContaDebTb_dlgst, "ContaDebTb_dlgst"), Value)
    End Set
  End Property

#End Region

#Region "Acessadores Públicos e de String Para As Propriedades Mapeadas Do Banco de Dados"

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_PublicString_Properties.cst ]
  ''' <summary>
  ''' Acessador de string para a coluna DistribuicaoLucroGeradaSocioTransfBco.Id_dlgst
  ''' </summary>
  Public Overridable Property s_Id_dlgst() As String
    Get
      ' Pattern for every s_ property: a null column reads as an empty string, and the typed
      ' getter is skipped.
      If Me.IsColumnNull("Id_dlgst") Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_dlgst, "Id_dlgst"))
      End If
    End Get
    Set(Byval Value As String)
      ' Pattern for every s_ setter: an empty string clears the column to null, and any other text
      ' is converted and sent through the typed property. For example, "42" stores 42, and ""
      ' makes the column null. So on read and write, null and "" are treated as the same value.
      If String.Empty = value Then
        Me.SetColumnNull("Id_dlgst")
      Else
        Me.Id_dlgst = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Acessador de string para a coluna DistribuicaoLucroGeradaSocioTransfBco.EmpresaTb_dlgst
  ''' </summary>
  Public Overridable Property s_EmpresaTb_dlgst() As String
    Get
      If Me.IsColumnNull("EmpresaTb_dlgst") Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaTb_dlgst, "EmpresaTb_dlgst"))
      End If
    End Get
    Set(Byval Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("EmpresaTb_dlgst")
      Else
        Me.EmpresaTb_dlgst = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Acessador de string para a coluna DistribuicaoLucroGeradaSocioTransfBco.NumDocTb_dlgst
  ''' </summary>
  Public Overridable Property s_NumDocTb_dlgst() As String
    Get
      If Me.IsColumnNull("NumDocTb_dlgst") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.NumDocTb_dlgst, "NumDocTb_dlgst"))
      End If
    End Get
    Set(Byval Value As String)
      ' Because "" becomes null, an empty document number cannot be stored through this accessor.
      ' Only the typed NumDocTb_dlgst property can write an empty string.
      If String.Empty = value Then
        Me.SetColumnNull("NumDocTb_dlgst")
      Else
        Me.NumDocTb_dlgst = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Acessador de string para a coluna DistribuicaoLucroGeradaSocioTransfBco.DataTb_dlgst
  ''' </summary>
  Public Overridable Property s_DataTb_dlgst() As String
    Get
      If Me.IsColumnNull("DataTb_dlgst") Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTb_dlgst, "DataTb_dlgst"))
      End If
    End Get
    Set(Byval Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("DataTb_dlgst")
      Else
        ' SetDateTimeAsString converts the text, and the typed setter then stores the result. If
        ' the conversion fails, the error is raised from that helper.
        Me.DataTb_dlgst = MyBase.SetDateTimeAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Acessador de string para a coluna DistribuicaoLucroGeradaSocioTransfBco.BcoDebTb_dlgst
  ''' </summary>
  Public Overridable Property s_BcoDebTb_dlgst() As String
    Get
      If Me.IsColumnNull("BcoDebTb_dlgst") Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString(MyBase.GetField(fields.BcoDebTb_dlgst, "BcoDebTb_dlgst"))
      End If
    End Get
    Set(Byval Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("BcoDebTb_dlgst")
      Else
        Me.BcoDebTb_dlgst = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Acessador de string para a coluna DistribuicaoLucroGeradaSocioTransfBco.ContaDebTb_dlgst
  ''' </summary>
  Public Overridable Property s_ContaDebTb_dlgst() As String
    Get
      If Me.IsColumnNull("ContaDebTb_dlgst") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaDebTb_dlgst, "ContaDebTb_dlgst"))
      End If
    End Get
    Set(Byval Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ContaDebTb_dlgst")
      Else
        ' Works the same way as s_NumDocTb_dlgst: an empty account text becomes null, not "".
        Me.ContaDebTb_dlgst = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

#End Region

#Region "Acessadores de Consulta 'Where' e 'Aggregate' "

  ''' <summary>
  ''' Both clauses are created on first read and kept for the entity's life, so the parameters they
  ''' cache stay in place across queries until WhereClauseReset or AggregateClauseReset is called.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  Private _aggregateClause As AggregateClause = Nothing

  ''' <summary>
  ''' Acesso para todos os parametros de consulta para os critérios "Where" 
  ''' para esta entidade de negócio.
  ''' </summary>
  ''' <returns>Objeto da consulta</returns>
  Public ReadOnly Property Where() As WhereClause
    Get
      If _whereClause Is Nothing Then
        ' Receives Me so the clause can reach this entity's Query and QuerySource.
        _whereClause = New WhereClause(Me)
      End If

      Return _whereClause
    End Get
  End Property

  ''' <summary>
  ''' Acesso para todos os parametros Agregados aplicados nas consultas
  ''' para esta entidade de negócio.
  ''' </summary>
  ''' <returns>Objeto da consulta</returns>
  Public ReadOnly Property Aggregate() As AggregateClause
    Get

      If _aggregateClause Is Nothing Then
        ' Also receives Me, so aggregate parameters are registered on the same Query that the
        ' where conditions use.
        _aggregateClause = New AggregateClause(Me)
      End If

      Return _aggregateClause
    End Get
  End Property

#End Region

#Region "Métodos Save() "

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_Save.cst ]

  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    ' The command text is built from the parameters themselves, so the column list always matches
    ' what CreateParameters appends.
    Dim cmd As Command = New Command()
    Dim sqlFieldsName As New System.Text.StringBuilder
    Dim sqlFieldsParameters As New System.Text.StringBuilder
    cmd.CommandType = CommandTypeEnum.adCmdText
    ' Fills the six parameters in a fixed order. The loop below reads them back in that same
    ' order.
    Me.CreateParameters(cmd)

    ' INSERT INTO VALUES
    ' Coloca todos os campos 
    For Each parameter As UAUADODB.Parameter In cmd.Parameters
      ' Each column name is the parameter name with "@" removed. For example, "@Id_dlgst" becomes
      ' "[Id_dlgst],". One "?" is added per parameter, so placeholder i binds parameter i.
      sqlFieldsName.Append("[")
      sqlFieldsName.Append(parameter.Name.Replace("@", ""))
      sqlFieldsName.Append("],")
      sqlFieldsParameters.Append("?,")

    Next
    ' INSERT COMMAND
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
        Me.QuerySource, _
        sqlFieldsName.toString(0, sqlFieldsName.Length - 1), sqlFieldsParameters.toString(0, sqlFieldsParameters.Length - 1))

    ' Before this return, both builders were trimmed with ToString(0, Length - 1) to drop the
    ' trailing comma. Six parameters give "?,?,?,?,?,?". Since CreateParameters always appends
    ' six, neither builder is ever empty when it is trimmed.
    Return cmd
  End Function

  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd As Command = New Command()
    cmd.CommandType = CommandTypeEnum.adCmdText
    ' GetSQLUpdate builds the statement from this same parameter collection, so the update column
    ' order also follows CreateParameters.
    Me.CreateParameters(cmd)

    '  UPDATE
    cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)


    Return cmd
  End Function

  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    Dim wherePrimarykeys As String
    Dim sqlCommand As String
    Dim sqlParameters As new  System.Text.StringBuilder

    Dim cmd As Command = New Command
    ' Appends the same six parameters, in the same order, that CreateParameters uses. It repeats
    ' them instead of calling that method.
    cmd.CommandType = CommandTypeEnum.adCmdText

    ' Create the Delete Command
    cmd.Parameters.Append(Parameters.Id_dlgst)
    cmd.Parameters.Append(Parameters.EmpresaTb_dlgst)
    cmd.Parameters.Append(Parameters.NumDocTb_dlgst)
    cmd.Parameters.Append(Parameters.DataTb_dlgst)
    cmd.Parameters.Append(Parameters.BcoDebTb_dlgst)
    cmd.Parameters.Append(Parameters.ContaDebTb_dlgst)
    ' Create the Delete Command
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' The declarations come first, then the DELETE. The key condition comes from the same
    ' GetWherePrimaryKey that LoadByPrimaryKey uses.
    cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

    Return cmd
  End Function

  ''' <summary>
  ''' The one place that defines the column set and order for insert and update. Adding a column
  ''' means changing this method, GetDeleteCommand, Parameters, ColumnNames, MyFields and the
  ''' accessors together.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

    cmd.Parameters.Append(Parameters.Id_dlgst)
    cmd.Parameters.Append(Parameters.EmpresaTb_dlgst)
    cmd.Parameters.Append(Parameters.NumDocTb_dlgst)
    cmd.Parameters.Append(Parameters.DataTb_dlgst)
    cmd.Parameters.Append(Parameters.BcoDebTb_dlgst)
    cmd.Parameters.Append(Parameters.ContaDebTb_dlgst)
  End Sub

#End Region

#Region "Chaves Primárias (Array)"

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_PrimarykeysList.cst ]
  Protected Overrides Function GetPrimaryKeyFields() As String()
    ' The six key column names in alphabetical order, which is also the argument order of
    ' LoadByPrimaryKey and Delete. This is not the order in which parameters are appended.
    Return New String() {"BcoDebTb_dlgst", "ContaDebTb_dlgst", "DataTb_dlgst", "EmpresaTb_dlgst", "Id_dlgst", "NumDocTb_dlgst"}
  End Function

#End Region

#Region "Indexador"

  '[ http://www.codesmithtools.com/sdk/SQL/SQL_GetItemIndex2.cst ]

  ''' <summary>
  ''' Recupera a enésima linha na coleção com base no índice da posição passada.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)
    'VERIFICAR LIMITES DE RETORNO
    If Index >= Me.RowCount Then
      ' Any index at or past the end moves to the last row. Rewind then makes RowCount - 1 moves:
      ' with RowCount 5 and Index 7, the loop runs from 0 to 3, which is four moves, landing on
      ' the fifth row. An index of zero or less just rewinds to the first row. With RowCount 0,
      ' the loop body never runs.
      Me.Rewind()
      For t As Integer = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next
    Elseif Index <= 0 Then
      ' First Row
      Me.Rewind()
    Else
      Me.Rewind()
      ' Moves forward Index times from the first row. Index 3 gives three moves, so the cursor
      ' lands on the fourth row.
      For t As Integer = 0 To Index - 1
        Me.MoveNext()
      Next
    End if
  End Sub

#End Region

#Region "Métodos Públicos ADD ALTER DELETE Para Validar Título de Seção Layout Comentário "

#Region "Métodos Públicos ADD ALTER DELETE Para Validar Título de Seção "

  Public ReadOnly Property Joins() As JoinsProxy
    Get
      ' The proxy is created once. Query.SetJoins is called only at that moment, so every later
      ' join added through this proxy reaches the same Query.
      If _joins Is Nothing Then
        _joins = New JoinsProxy()
        Query.SetJoins(_joins)
      End If
      Return (_joins)
    End Get
  End Property
  ''' <summary>
  ''' Backing field for Joins. It stays Nothing until Joins is first read.
  ''' </summary>
  Private _joins As _DistribuicaoLucroGeradaSocioTransfBco.JoinsProxy = Nothing
#End Region

#Region "Métodos Privados para Validar "

#Region "Métodos Privados Para Validar Rotina ValidaDados"

''' <summary>
''' Only routes to ValidaDadosNotNull. The Catch rethrows with Throw, which keeps the original stack
''' trace.
''' </summary>
Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaSocioTransfBcoInfo As DistribuicaoLucroGeradaSocioTransfBcoInfo) 'Rotina generica de validação do trecho do banco de dados bean de negócio (realiza o roteamento para os métodos não Null e longo)
  Try
    Me.ValidaDadosNotNull(objDistribuicaoLucroGeradaSocioTransfBcoInfo)
  Catch ex As Exception
    Throw
  End Try
End Sub

#End Region

#Region "Métodos Privados Para Validar Rotina ValidaDELETE"

Private Sub ValidaDELETE(ByVal BcoDebTb_dlgst As Int16, ByVal ContaDebTb_dlgst As String, ByVal DataTb_dlgst As DateTime, ByVal EmpresaTb_dlgst As Int16, ByVal Id_dlgst As Int32, ByVal NumDocTb_dlgst As String) 'Rotina generica para validar valores em campos para DELETE

End Sub

#End Region

#Region "Métodos Privados Para Validar Rotina ValidaDadosNotNull"
'Rotina interna para a validação de campos do banco de dados
Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaSocioTransfBcoInfo As DistribuicaoLucroGeradaSocioTransfBcoInfo)
' Collects the names of the invalid fields as a comma-separated list, so every problem is reported
' in one exception instead of stopping at the first.
Dim CamposInvalidos As String = ""

Try

	' Only the two string fields are checked for Nothing here, because the numeric key fields are
	' value types and cannot be Nothing.
	If objDistribuicaoLucroGeradaSocioTransfBcoInfo.NumDocTb_dlgst Is Nothing Then
CamposInvalidos += "NumDocTb_dlgst,"
	End If

	If objDistribuicaoLucroGeradaSocioTransfBcoInfo.DataTb_dlgst = "#12:00:00 AM#" Then
CamposInvalidos += "DataTb_dlgst,"
	End If

	If objDistribuicaoLucroGeradaSocioTransfBcoInfo.ContaDebTb_dlgst Is Nothing Then
CamposInvalidos += "ContaDebTb_dlgst,"
	End If

	' If NumDoc and ContaDeb are both Nothing, the list is "NumDocTb_dlgst,ContaDebTb_dlgst,",
	' with a trailing comma, and it is passed as the second argument of the exception.
	If CamposInvalidos <> "" Then
		Throw New ExceptionValoresInvalidos("", CamposInvalidos)
	End If

Catch ex As Exception
	Throw
End Try
End Sub
#End Region

#End Region

#End Region

#Region "Métodos Públicos ADD ALTER DELETE Para Validar "

#Region "Métodos Públicos Para ADD ALTER DELETE Recebendo Bean Como Parâmetro"
'[ http://www.codesmithtools.com/sdk/SQL/SQL_AddAlterDelete.cst ]
'''<summary>
''' Rotina para adicionar um novo registro a tabela no banco de dados.
''' </summary>
''' <parameter>objDistribuicaoLucroGeradaSocioTransfBcoInfo</parameter>
Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaSocioTransfBcoInfo As DistribuicaoLucroGeradaSocioTransfBcoInfo)
' Validates, then decides whether to reuse a loaded row with the same key or to append a new one,
' and copies all six values into that row.
Try

	'Nova validação para dados null e dados maior que capacidade do banco
	Me.ValidaDados(objDistribuicaoLucroGeradaSocioTransfBcoInfo)


	' When rows are already loaded, FindByPrimaryKey moves the cursor to a row with the same key.
	' If one is found, its values are overwritten instead of a duplicate row being added.
	If Me.RowCount <> 0 Then
		MyBase.FindByPrimaryKey(objDistribuicaoLucroGeradaSocioTransfBcoInfo)
		If Me.DefaultView.EOF Then
			MyBase.AddNew()
		End If
	Else
		' With no rows loaded, a new row is always added and no lookup is done.
		MyBase.AddNew()
	End If
		' These assignments write to whichever row is current: the one that was found, or the one
		' just added.
		Me.Id_dlgst = objDistribuicaoLucroGeradaSocioTransfBcoInfo.Id_dlgst
		Me.EmpresaTb_dlgst = objDistribuicaoLucroGeradaSocioTransfBcoInfo.EmpresaTb_dlgst
		Me.NumDocTb_dlgst = objDistribuicaoLucroGeradaSocioTransfBcoInfo.NumDocTb_dlgst
		Me.DataTb_dlgst = objDistribuicaoLucroGeradaSocioTransfBcoInfo.DataTb_dlgst
		Me.BcoDebTb_dlgst = objDistribuicaoLucroGeradaSocioTransfBcoInfo.BcoDebTb_dlgst
		Me.ContaDebTb_dlgst = objDistribuicaoLucroGeradaSocioTransfBcoInfo.ContaDebTb_dlgst

Catch ex As Exception
	Throw
End Try
End Sub

''' <summary>
''' Rotina para adicionar um novo registro a tabela no banco de dados.
''' </summary>
''' <parameter>objDistribuicaoLucroGeradaSocioTransfBcoInfo</parameter>
Public Sub Insert(ByVal objDistribuicaoLucroGeradaSocioTransfBcoInfo As DistribuicaoLucroGeradaSocioTransfBcoInfo)
Try
	'Nova validação para dados null e dados maior que capacidade do banco
	Me.ValidaDados(objDistribuicaoLucroGeradaSocioTransfBcoInfo)
	' Unlike AddNew(info), no lookup is done among the loaded rows. The base Insert receives the
	' validated Info object directly.
	MyBase.Insert(objDistribuicaoLucroGeradaSocioTransfBcoInfo)

Catch ex As Exception
	Throw
End Try
End Sub

''' <summary>
''' Rotina para alterar um registro na tabela do banco de dados.
''' </summary>
''' <parameter>objDistribuicaoLucroGeradaSocioTransfBcoInfo</parameter>
Public Sub Alter(ByVal objDistribuicaoLucroGeradaSocioTransfBcoInfo As DistribuicaoLucroGeradaSocioTransfBcoInfo)
Try

	'Nova validação para dados null e dados maior que capacidade do banco
	Me.ValidaDados(objDistribuicaoLucroGeradaSocioTransfBcoInfo)

	' Validation runs first, so an Info object with missing string fields never reaches the base
	' Alter.
	MyBase.Alter(objDistribuicaoLucroGeradaSocioTransfBcoInfo)

Catch ex As Exception
	Throw
End Try
End Sub

''' <summary>
''' Rotina para apagar um registro no banco de dados.
''' </summary>
''' <parameter>BcoDebTb_dlgst</parameter>
''' <parameter>ContaDebTb_dlgst</parameter>
''' <parameter>DataTb_dlgst</parameter>
''' <parameter>EmpresaTb_dlgst</parameter>
''' <parameter>Id_dlgst</parameter>
''' <parameter>NumDocTb_dlgst</parameter>
Public Sub Delete(ByVal BcoDebTb_dlgst As Int16, ByVal ContaDebTb_dlgst As String, ByVal DataTb_dlgst As DateTime, ByVal EmpresaTb_dlgst As Int16, ByVal Id_dlgst As Int32, ByVal NumDocTb_dlgst As String)
Try

Me.ValidaDELETE(BcoDebTb_dlgst, ContaDebTb_dlgst, DataTb_dlgst, EmpresaTb_dlgst, Id_dlgst, NumDocTb_dlgst)
	' Packs the six key values into an Info object, so both Delete overloads share one path.
	Dim objDistribuicaoLucroGeradaSocioTransfBcoInfo As New DistribuicaoLucroGeradaSocioTransfBcoInfo
		objDistribuicaoLucroGeradaSocioTransfBcoInfo.Id_dlgst = Id_dlgst
		objDistribuicaoLucroGeradaSocioTransfBcoInfo.EmpresaTb_dlgst = EmpresaTb_dlgst
		objDistribuicaoLucroGeradaSocioTransfBcoInfo.NumDocTb_dlgst = NumDocTb_dlgst
		objDistribuicaoLucroGeradaSocioTransfBcoInfo.DataTb_dlgst = DataTb_dlgst
		objDistribuicaoLucroGeradaSocioTransfBcoInfo.BcoDebTb_dlgst = BcoDebTb_dlgst
		objDistribuicaoLucroGeradaSocioTransfBcoInfo.ContaDebTb_dlgst = ContaDebTb_dlgst

		' Resolves to the Info overload, which runs the database delete and then removes the row
		' from the loaded rows.
		Me.Delete(objDistribuicaoLucroGeradaSocioTransfBcoInfo)

Catch ex As Exception
	Throw
End Try
End Sub

''' <summary>
''' Rotina para apagar um registro no banco de dados.
''' </summary>
''' <parameter>objDistribuicaoLucroGeradaSocioTransfBcoInfo</parameter>
Public Sub Delete(ByVal objDistribuicaoLucroGeradaSocioTransfBcoInfo As DistribuicaoLucroGeradaSocioTransfBcoInfo)

  Dim objDistribuicaoLucroGeradaSocioTransfBco As New DistribuicaoLucroGeradaSocioTransfBco

  Try

    'Nova validação para dados null e dados maior que capacidade do banco
	Me.ValidaDELETE(objDistribuicaoLucroGeradaSocioTransfBcoInfo.BcoDebTb_dlgst,objDistribuicaoLucroGeradaSocioTransfBcoInfo.ContaDebTb_dlgst,objDistribuicaoLucroGeradaSocioTransfBcoInfo.DataTb_dlgst,objDistribuicaoLucroGeradaSocioTransfBcoInfo.EmpresaTb_dlgst,objDistribuicaoLucroGeradaSocioTransfBcoInfo.Id_dlgst,objDistribuicaoLucroGeradaSocioTransfBcoInfo.NumDocTb_dlgst)

    ' The database delete happens first. The in-memory rows are only brought into step after it
    ' returns without an exception.
    MyBase.Delete(objDistribuicaoLucroGeradaSocioTransfBcoInfo)

    ' With no rows loaded, there is nothing in memory to remove.
    If Me.RowCount <> 0 Then

      ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
      Me.ArmazenarPosicaoEFiltro()

      ' Copies only the six key values into a fresh Info object, which is used for the lookup.
      Dim temp As New DistribuicaoLucroGeradaSocioTransfBcoInfo
	temp.Id_dlgst=objDistribuicaoLucroGeradaSocioTransfBcoInfo.Id_dlgst
	temp.EmpresaTb_dlgst=objDistribuicaoLucroGeradaSocioTransfBcoInfo.EmpresaTb_dlgst
	temp.NumDocTb_dlgst=objDistribuicaoLucroGeradaSocioTransfBcoInfo.NumDocTb_dlgst
	temp.DataTb_dlgst=objDistribuicaoLucroGeradaSocioTransfBcoInfo.DataTb_dlgst
	temp.BcoDebTb_dlgst=objDistribuicaoLucroGeradaSocioTransfBcoInfo.BcoDebTb_dlgst
	temp.ContaDebTb_dlgst=objDistribuicaoLucroGeradaSocioTransfBcoInfo.ContaDebTb_dlgst
      MyBase.FindByPrimaryKey(temp)

' EOF means no loaded row has this key, so nothing is removed from the view.
If Not Me.DefaultView.EOF Then
      Me.DefaultView.Delete()
          Me.AcceptChanges()
End If

      ' Puts back the position and filter saved before the lookup, so the caller's cursor is where
      ' it was.
      Me.RestaurarPosicaoFiltro()


    End If

  Catch ex As Exception
    Throw
  End Try

End Sub

''' <summary>
''' Rotina para atrubuir um registro de uma interface para uma classe Info.
''' </summary>
''' <returns>Interface de DistribuicaoLucroGeradaSocioTransfBcoInfo</returns>
Public Function GetInfoData() As DistribuicaoLucroGeradaSocioTransfBcoInfo

  ' A new object on every call, so changing it does not change the entity's rows.
  Dim objDistribuicaoLucroGeradaSocioTransfBcoInfo As New DistribuicaoLucroGeradaSocioTransfBcoInfo

  ' The copy is skipped when the view has no current row, with BOF or EOF true. In that case
  ' the returned object keeps its default field values.
  If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then 
	objDistribuicaoLucroGeradaSocioTransfBcoInfo.Id_dlgst = Me.Id_dlgst
	objDistribuicaoLucroGeradaSocioTransfBcoInfo.EmpresaTb_dlgst = Me.EmpresaTb_dlgst
	objDistribuicaoLucroGeradaSocioTransfBcoInfo.NumDocTb_dlgst = Me.NumDocTb_dlgst
	objDistribuicaoLucroGeradaSocioTransfBcoInfo.DataTb_dlgst = Me.DataTb_dlgst
	objDistribuicaoLucroGeradaSocioTransfBcoInfo.BcoDebTb_dlgst = Me.BcoDebTb_dlgst
	objDistribuicaoLucroGeradaSocioTransfBcoInfo.ContaDebTb_dlgst = Me.ContaDebTb_dlgst

  End If

  Return objDistribuicaoLucroGeradaSocioTransfBcoInfo

End Function

#End Region

#End Region   

#Region "Parameters"
''' <summary>
''' Each property calls CriaADODBAParameter with the "@" name, the SQL type and a size. Other code
''' strips the "@" to get back the column name.
''' </summary>
<ComVisible(False)> _
Public class Parameters 
  
  Public Shared ReadOnly Property Id_dlgst As Parameter
    Get  
      ' Size 0 is used for the fixed-size types (Int, SmallInt, DateTime).
      Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgst", SqlDbType.Int, 0)
    End Get
  End Property

  Public Shared ReadOnly Property EmpresaTb_dlgst As Parameter
    Get  
      Return UAUADODBUtil.CriaADODBAParameter("@EmpresaTb_dlgst", SqlDbType.SmallInt, 0)
    End Get
  End Property

  Public Shared ReadOnly Property NumDocTb_dlgst As Parameter
    Get  
      ' VarChar with size 15, which sets the width bound for the document number.
      Return UAUADODBUtil.CriaADODBAParameter("@NumDocTb_dlgst", SqlDbType.VarChar, 15)
    End Get
  End Property

  Public Shared ReadOnly Property DataTb_dlgst As Parameter
    Get  
      Return UAUADODBUtil.CriaADODBAParameter("@DataTb_dlgst", SqlDbType.DateTime, 0)
    End Get
  End Property

  Public Shared ReadOnly Property BcoDebTb_dlgst As Parameter
    Get  
      Return UAUADODBUtil.CriaADODBAParameter("@BcoDebTb_dlgst", SqlDbType.SmallInt, 0)
    End Get
  End Property

  Public Shared ReadOnly Property ContaDebTb_dlgst As Parameter
    Get  
      ' VarChar with size 20 for the account column.
      Return UAUADODBUtil.CriaADODBAParameter("@ContaDebTb_dlgst", SqlDbType.VarChar, 20)
    End Get
  End Property


End Class

#End Region

#Region "ColumnNames"

'[ http://www.CodeSmithTools.com/sdk/SQL/SQL_Column_Names_Columns.cst ]

<ComClass()> Public Class DistribuicaoLucroGeradaSocioTransfBcoColumnNames
  ''' <summary>
  ''' Instance properties that return the same text as the ColumnNames constants. Callers reach them
  ''' through ColumnNamesCOM.
  ''' </summary>
  Public ReadOnly Property Id_dlgst() As String
    Get
      Return "Id_dlgst"
    End Get
  End Property

  Public ReadOnly Property EmpresaTb_dlgst() As String
    Get
      Return "EmpresaTb_dlgst"
    End Get
  End Property

  Public ReadOnly Property NumDocTb_dlgst() As String
    Get
      Return "NumDocTb_dlgst"
    End Get
  End Property

  Public ReadOnly Property DataTb_dlgst() As String
    Get
      Return "DataTb_dlgst"
    End Get
  End Property

  Public ReadOnly Property BcoDebTb_dlgst() As String
    Get
      Return "BcoDebTb_dlgst"
    End Get
  End Property

  Public ReadOnly Property ContaDebTb_dlgst() As String
    Get
      Return "ContaDebTb_dlgst"
    End Get
  End Property


End Class
 
''' <summary>
''' Constants used when building where and aggregate parameters, so a column name is written in one
''' place.
''' </summary>
<ComVisible(False)> _
Public class ColumnNames
  Public Const Id_dlgst As string = "Id_dlgst"
  Public Const EmpresaTb_dlgst As string = "EmpresaTb_dlgst"
  Public Const NumDocTb_dlgst As string = "NumDocTb_dlgst"
  Public Const DataTb_dlgst As string = "DataTb_dlgst"
  Public Const BcoDebTb_dlgst As string = "BcoDebTb_dlgst"
  Public Const ContaDebTb_dlgst As string = "ContaDebTb_dlgst"

End Class
#End Region	

#Region "MyFields"
''' <summary>
''' Plain get/set holders, one per column. Each is passed to GetField along with that column's name.
''' </summary>
Private Class MyFields
  Private _Id_dlgst As Field
  Private _EmpresaTb_dlgst As Field
  Private _NumDocTb_dlgst As Field
  Private _DataTb_dlgst As Field
  Private _BcoDebTb_dlgst As Field
  Private _ContaDebTb_dlgst As Field

  Public Property Id_dlgst() As Field
    Get
      Return _Id_dlgst
    End Get
    Set(ByVal Value As Field)
      _Id_dlgst = Value
    End Set
  End Property

  Public Property EmpresaTb_dlgst() As Field
    Get
      Return _EmpresaTb_dlgst
    End Get
    Set(ByVal Value As Field)
      _EmpresaTb_dlgst = Value
    End Set
  End Property

  Public Property NumDocTb_dlgst() As Field
    Get
      Return _NumDocTb_dlgst
    End Get
    Set(ByVal Value As Field)
      _NumDocTb_dlgst = Value
    End Set
  End Property

  Public Property DataTb_dlgst() As Field
    Get
      Return _DataTb_dlgst
    End Get
    Set(ByVal Value As Field)
      _DataTb_dlgst = Value
    End Set
  End Property

  Public Property BcoDebTb_dlgst() As Field
    Get
      Return _BcoDebTb_dlgst
    End Get
    Set(ByVal Value As Field)
      _BcoDebTb_dlgst = Value
    End Set
  End Property

  Public Property ContaDebTb_dlgst() As Field
    Get
      Return _ContaDebTb_dlgst
    End Get
    Set(ByVal Value As Field)
      _ContaDebTb_dlgst = Value
    End Set
  End Property
End Class
#End Region

#Region "Where Clause"
  ''' <summary>
  ''' Builds equality conditions for this entity's Query. It keeps one cached WhereParameter per
  ''' column.
  ''' </summary>
  <ComVisible(False)> _
  Public class WhereClause

Public Sub New(ByVal entity As BusinessEntity)
	Me._entity = entity
End Sub

''' <summary>
''' The tear-off is created once per clause and shares the clause's entity.
''' </summary>
Public ReadOnly Property TearOff() As TearOffWhereParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = New TearOffWhereParameter(Me)
		End If
		Return _tearOff
	End Get
End Property

#Region "TearOff's"

'   <sumary>
'	   If you would like to use your database parameters 
'	   refers as a plain text (the use is as OpenSource).
'   </sumary>
<ComVisible(False)> _
Public class TearOffWhereParameter

	''' <summary>
	''' Keeps the clause so that each property can reach the entity's Query and QuerySource.
	''' </summary>
	Public Sub New(ByVal clause As WhereClause)
		Me._clause = clause
	End Sub


''' <summary>
''' Every read creates a new WhereParameter and registers it on the Query, so reading
''' TearOff.Id_dlgst twice adds two conditions. The cached properties of WhereClause avoid this.
''' </summary>
Public ReadOnly Property Id_dlgst() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgst, Parameters.Id_dlgst, WhereParameter.Operand.Equal)
		' Registered under the entity's table name, with Equal as the operand.
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property EmpresaTb_dlgst() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaTb_dlgst, Parameters.EmpresaTb_dlgst, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumDocTb_dlgst() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDocTb_dlgst, Parameters.NumDocTb_dlgst, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property DataTb_dlgst() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTb_dlgst, Parameters.DataTb_dlgst, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property BcoDebTb_dlgst() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.BcoDebTb_dlgst, Parameters.BcoDebTb_dlgst, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property ContaDebTb_dlgst() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaDebTb_dlgst, Parameters.ContaDebTb_dlgst, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property


	Private _clause as WhereClause
End Class
#End Region	

''' <summary>
''' The first read registers through the tear-off, and later reads return the same object without
''' registering again.
''' </summary>
Public ReadOnly Property Id_dlgst() As WhereParameter 
	Get
		If _Id_dlgst_W Is Nothing Then
			_Id_dlgst_W = TearOff.Id_dlgst
		End If
		Return _Id_dlgst_W
	End Get
End Property

Public ReadOnly Property EmpresaTb_dlgst() As WhereParameter 
	Get
		If _EmpresaTb_dlgst_W Is Nothing Then
			_EmpresaTb_dlgst_W = TearOff.EmpresaTb_dlgst
		End If
		Return _EmpresaTb_dlgst_W
	End Get
End Property

Public ReadOnly Property NumDocTb_dlgst() As WhereParameter 
	Get
		If _NumDocTb_dlgst_W Is Nothing Then
			_NumDocTb_dlgst_W = TearOff.NumDocTb_dlgst
		End If
		Return _NumDocTb_dlgst_W
	End Get
End Property

Public ReadOnly Property DataTb_dlgst() As WhereParameter 
	Get
		If _DataTb_dlgst_W Is Nothing Then
			_DataTb_dlgst_W = TearOff.DataTb_dlgst
		End If
		Return _DataTb_dlgst_W
	End Get
End Property

Public ReadOnly Property BcoDebTb_dlgst() As WhereParameter 
	Get
		If _BcoDebTb_dlgst_W Is Nothing Then
			_BcoDebTb_dlgst_W = TearOff.BcoDebTb_dlgst
		End If
		Return _BcoDebTb_dlgst_W
	End Get
End Property

Public ReadOnly Property ContaDebTb_dlgst() As WhereParameter 
	Get
		If _ContaDebTb_dlgst_W Is Nothing Then
			_ContaDebTb_dlgst_W = TearOff.ContaDebTb_dlgst
		End If
		Return _ContaDebTb_dlgst_W
	End Get
End Property

''' <summary>
''' These caches are cleared only by WhereClauseReset.
''' </summary>
Private _Id_dlgst_W As WhereParameter = Nothing
Private _EmpresaTb_dlgst_W As WhereParameter = Nothing
Private _NumDocTb_dlgst_W As WhereParameter = Nothing
Private _DataTb_dlgst_W As WhereParameter = Nothing
Private _BcoDebTb_dlgst_W As WhereParameter = Nothing
Private _ContaDebTb_dlgst_W As WhereParameter = Nothing

''' <summary>
''' Clears the caches and also flushes the Query. If only the Query were flushed, the next read
''' would return a cached parameter that is no longer registered.
''' </summary>
Public Sub WhereClauseReset()

_Id_dlgst_W = Nothing
_EmpresaTb_dlgst_W = Nothing
_NumDocTb_dlgst_W = Nothing
_DataTb_dlgst_W = Nothing
_BcoDebTb_dlgst_W = Nothing
_ContaDebTb_dlgst_W = Nothing
	Me._entity.Query.FlushWhereParameters()	

End Sub

Private _entity as BusinessEntity
Private _tearOff As TearOffWhereParameter
  End Class	
#End Region	

#Region "Aggregate Clause"
  <ComVisible(False)> _
  Public class AggregateClause

''' <summary>
''' Keeps the entity so that the tear-off can add parameters to its Query.
''' </summary>
Public Sub New(ByVal entity As BusinessEntity)
	Me._entity = entity
End Sub

Public ReadOnly Property TearOff() As TearOffAggregateParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = New TearOffAggregateParameter(Me)
		End If
		Return _tearOff
	End Get
End Property

 <ComVisible(False)> _
 Public Class TearOffAggregateParameter

	Public Sub New(ByVal clause As AggregateClause)
		Me._clause = clause
	End Sub

''' <summary>
''' Like the where tear-off, each read registers a new parameter, here through AddAggregateParameter
''' and without a table name.
''' </summary>
Public ReadOnly Property Id_dlgst() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgst, Parameters.Id_dlgst)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property EmpresaTb_dlgst() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaTb_dlgst, Parameters.EmpresaTb_dlgst)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumDocTb_dlgst() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDocTb_dlgst, Parameters.NumDocTb_dlgst)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property DataTb_dlgst() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTb_dlgst, Parameters.DataTb_dlgst)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property BcoDebTb_dlgst() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BcoDebTb_dlgst, Parameters.BcoDebTb_dlgst)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property ContaDebTb_dlgst() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaDebTb_dlgst, Parameters.ContaDebTb_dlgst)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

	Private _clause as AggregateClause
End Class


''' <summary>
''' Cached, so that one aggregate per column is registered until AggregateClauseReset.
''' </summary>
Public ReadOnly Property Id_dlgst() As AggregateParameter 
	Get
		If _Id_dlgst_W Is Nothing Then
			_Id_dlgst_W = TearOff.Id_dlgst
		End If
		Return _Id_dlgst_W
	End Get
End Property

Public ReadOnly Property EmpresaTb_dlgst() As AggregateParameter 
	Get
		If _EmpresaTb_dlgst_W Is Nothing Then
			_EmpresaTb_dlgst_W = TearOff.EmpresaTb_dlgst
		End If
		Return _EmpresaTb_dlgst_W
	End Get
End Property

Public ReadOnly Property NumDocTb_dlgst() As AggregateParameter 
	Get
		If _NumDocTb_dlgst_W Is Nothing Then
			_NumDocTb_dlgst_W = TearOff.NumDocTb_dlgst
		End If
		Return _NumDocTb_dlgst_W
	End Get
End Property

Public ReadOnly Property DataTb_dlgst() As AggregateParameter 
	Get
		If _DataTb_dlgst_W Is Nothing Then
			_DataTb_dlgst_W = TearOff.DataTb_dlgst
		End If
		Return _DataTb_dlgst_W
	End Get
End Property

Public ReadOnly Property BcoDebTb_dlgst() As AggregateParameter 
	Get
		If _BcoDebTb_dlgst_W Is Nothing Then
			_BcoDebTb_dlgst_W = TearOff.BcoDebTb_dlgst
		End If
		Return _BcoDebTb_dlgst_W
	End Get
End Property

Public ReadOnly Property ContaDebTb_dlgst() As AggregateParameter 
	Get
		If _ContaDebTb_dlgst_W Is Nothing Then
			_ContaDebTb_dlgst_W = TearOff.ContaDebTb_dlgst
		End If
		Return _ContaDebTb_dlgst_W
	End Get
End Property

Private _Id_dlgst_W As AggregateParameter = Nothing
Private _EmpresaTb_dlgst_W As AggregateParameter = Nothing
Private _NumDocTb_dlgst_W As AggregateParameter = Nothing
Private _DataTb_dlgst_W As AggregateParameter = Nothing
Private _BcoDebTb_dlgst_W As AggregateParameter = Nothing
Private _ContaDebTb_dlgst_W As AggregateParameter = Nothing

''' <summary>
''' Clears the caches and flushes the aggregate parameters from the Query, in the same way as
''' WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

_Id_dlgst_W = Nothing
_EmpresaTb_dlgst_W = Nothing
_NumDocTb_dlgst_W = Nothing
_DataTb_dlgst_W = Nothing
_BcoDebTb_dlgst_W = Nothing
_ContaDebTb_dlgst_W = Nothing
	Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity as BusinessEntity
Private _tearOff As TearOffAggregateParameter
  End Class
#End Region	

#Region "JoinClause Clause"

  ''' <summary>
  ''' Wraps one JoinParameter and adds per-column join conditions to it.
  ''' </summary>
  <ComVisible(False)> _
  Public Class JoinClause

    <ComVisible(False)> _
    Public Class TearOffJoinParameter

      ''' <summary>
      ''' Holds the JoinParameter whose JoinConditions map is read and extended.
      ''' </summary>
      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub

    
		''' <summary>
		''' Looks the condition up by its plain column name and reuses it if present. Unlike the
		''' where tear-off, repeated reads therefore do not add duplicates. A new condition is
		''' tagged with this table's name.
		''' </summary>
		Public ReadOnly Property Id_dlgst() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Id_dlgst") Then
					where = Me._clause.JoinConditions("Id_dlgst")
				Else
					where =  New JoinCondition("Id_dlgst", Parameters.Id_dlgst, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioTransfBco") 
					Me._clause.AddJoinCondition(where)
				End If	

				Return where
			End Get
		End Property


		Public ReadOnly Property EmpresaTb_dlgst() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmpresaTb_dlgst") Then
					where = Me._clause.JoinConditions("EmpresaTb_dlgst")
				Else
					where =  New JoinCondition("EmpresaTb_dlgst", Parameters.EmpresaTb_dlgst, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioTransfBco") 
					Me._clause.AddJoinCondition(where)
				End If	

				Return where
			End Get
		End Property


		Public ReadOnly Property NumDocTb_dlgst() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumDocTb_dlgst") Then
					where = Me._clause.JoinConditions("NumDocTb_dlgst")
				Else
					where =  New JoinCondition("NumDocTb_dlgst", Parameters.NumDocTb_dlgst, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioTransfBco") 
					Me._clause.AddJoinCondition(where)
				End If	

				Return where
			End Get
		End Property


		Public ReadOnly Property DataTb_dlgst() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataTb_dlgst") Then
					where = Me._clause.JoinConditions("DataTb_dlgst")
				Else
					where =  New JoinCondition("DataTb_dlgst", Parameters.DataTb_dlgst, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioTransfBco") 
					Me._clause.AddJoinCondition(where)
				End If	

				Return where
			End Get
		End Property


		Public ReadOnly Property BcoDebTb_dlgst() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("BcoDebTb_dlgst") Then
					where = Me._clause.JoinConditions("BcoDebTb_dlgst")
				Else
					where =  New JoinCondition("BcoDebTb_dlgst", Parameters.BcoDebTb_dlgst, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioTransfBco") 
					Me._clause.AddJoinCondition(where)
				End If	

				Return where
			End Get
		End Property


		Public ReadOnly Property ContaDebTb_dlgst() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ContaDebTb_dlgst") Then
					where = Me._clause.JoinConditions("ContaDebTb_dlgst")
				Else
					where =  New JoinCondition("ContaDebTb_dlgst", Parameters.ContaDebTb_dlgst, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioTransfBco") 
					Me._clause.AddJoinCondition(where)
				End If	

				Return where
			End Get
		End Property

		Private _clause as JoinParameter
	End Class

''' <summary>
''' Stores the JoinParameter that is supplied by JoinsProxy.Item.
''' </summary>
Public Sub New(ByVal JParameter as JoinParameter) 
Me._joinparameter = JParameter
End Sub

Public ReadOnly Property TearOff() As TearOffJoinParameter
	Get
		If _tearOff Is Nothing Then
			' The tear-off shares this clause's JoinParameter, so both see the same condition map.
			_tearOff = New TearOffJoinParameter(Me._joinparameter)
		End If
		Return _tearOff
	End Get
End Property

Public sub AddResultColumn(ByVal ColumnName As String)
	' Delegates to the JoinParameter, which records a column to return from the joined table.
	Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End sub

Public sub ClearResultColumn( )
	Me._joinparameter.ClearResultColumnFromJoinedTable()
End sub

''' <summary>
''' Clears the condition map and the cached conditions together. Clearing only the map would leave
''' the cached properties returning conditions that are no longer in it.
''' </summary>
Protected sub ClearJoinConditions()
	Me._joinparameter.JoinConditions.Clear()
	Me._Id_dlgst_J = Nothing
	Me._EmpresaTb_dlgst_J = Nothing
	Me._NumDocTb_dlgst_J = Nothing
	Me._DataTb_dlgst_J = Nothing
	Me._BcoDebTb_dlgst_J = Nothing
	Me._ContaDebTb_dlgst_J = Nothing
End sub

Public function AddJoinCondition( ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
	Dim Column As String
	If FromJoinClause is Nothing Then
		Column = ColumnParameter.Name.Replace("@","")
	Else
		Column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
	End If	
	'Verifica se esta coluna ja existe ou a carrega.
	Dim Conditioniterator As JoinCondition
	' If a condition with the same key already exists, it is returned as is. The Operand argument
	' applies only when a new condition is created.
	If Me._joinparameter.JoinConditions.ContainsKey(Column) Then
		Conditioniterator = Me._joinparameter.JoinConditions(Column)
	Else
		Conditioniterator = New JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
		Me._joinparameter.AddJoinCondition(Conditioniterator)			
	End If	
	
	return Conditioniterator
End function

	''' <summary>
	''' Cached per JoinClause instance. The tear-off finds an existing condition by key, so a new
	''' instance still reuses it.
	''' </summary>
	Public ReadOnly Property Id_dlgst() As JoinCondition
		Get
			If Me._Id_dlgst_J Is Nothing Then
				Me._Id_dlgst_J = Me.TearOff.Id_dlgst
			End If
			Return Me._Id_dlgst_J
		End Get
	End Property

	Public ReadOnly Property EmpresaTb_dlgst() As JoinCondition
		Get
			If Me._EmpresaTb_dlgst_J Is Nothing Then
				Me._EmpresaTb_dlgst_J = Me.TearOff.EmpresaTb_dlgst
			End If
			Return Me._EmpresaTb_dlgst_J
		End Get
	End Property

	Public ReadOnly Property NumDocTb_dlgst() As JoinCondition
		Get
			If Me._NumDocTb_dlgst_J Is Nothing Then
				Me._NumDocTb_dlgst_J = Me.TearOff.NumDocTb_dlgst
			End If
			Return Me._NumDocTb_dlgst_J
		End Get
	End Property

	Public ReadOnly Property DataTb_dlgst() As JoinCondition
		Get
			If Me._DataTb_dlgst_J Is Nothing Then
				Me._DataTb_dlgst_J = Me.TearOff.DataTb_dlgst
			End If
			Return Me._DataTb_dlgst_J
		End Get
	End Property

	Public ReadOnly Property BcoDebTb_dlgst() As JoinCondition
		Get
			If Me._BcoDebTb_dlgst_J Is Nothing Then
				Me._BcoDebTb_dlgst_J = Me.TearOff.BcoDebTb_dlgst
			End If
			Return Me._BcoDebTb_dlgst_J
		End Get
	End Property

	Public ReadOnly Property ContaDebTb_dlgst() As JoinCondition
		Get
			If Me._ContaDebTb_dlgst_J Is Nothing Then
				Me._ContaDebTb_dlgst_J = Me.TearOff.ContaDebTb_dlgst
			End If
			Return Me._ContaDebTb_dlgst_J
		End Get
	End Property


	''' <summary>
	''' These caches are cleared only by ClearJoinConditions.
	''' </summary>
	Private _Id_dlgst_J As JoinCondition = Nothing
	Private _EmpresaTb_dlgst_J As JoinCondition = Nothing
	Private _NumDocTb_dlgst_J As JoinCondition = Nothing
	Private _DataTb_dlgst_J As JoinCondition = Nothing
	Private _BcoDebTb_dlgst_J As JoinCondition = Nothing
	Private _ContaDebTb_dlgst_J As JoinCondition = Nothing

	Private _joinparameter as JoinParameter
	Private _tearOff As TearOffJoinParameter
  End Class

''' <summary>
''' Propriedades de acesso direto para a tabela de junções
''' </summary>
<ComVisible(False)> _
Public class JoinsProxy 
  Inherits ListJoinsParameter

  ''' <summary>
  ''' Acessa os relacionamentos da junção para tabela existente no seletor de consulta
  ''' </summary>
  ''' <param name="JoinedAlias">Alias da ultima tabela versão 1.8.13</param>
  Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    Get
      ' Returns a new JoinClause wrapper on every access, or Nothing when the alias is unknown, so
      ' callers must check for Nothing before use.
      If Me.Contains(JoinedAlias) Then
        Return New JoinClause(MyBase.Item(JoinedAlias))
      Else
        Return Nothing
      End If
    End Get
  End Property
End Class
#End Region

End Class
