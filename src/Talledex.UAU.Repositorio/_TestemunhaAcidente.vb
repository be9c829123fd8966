' Maps the TestemunhaAcidente table onto an entity built on SqlClientEntity. Typed properties and
' their s_ text forms read and write the current row's columns, and LoadAll and LoadByPrimaryKey
' fill the row set with SELECT statements. The insert and update commands append all ten column
' parameters from the Parameters class in one fixed order, while the delete command uses only the
' three key columns. AddNew(info), Insert and Alter first run ValidaDados, which throws when
' Nome_tAcid, DataAlt_tAcid or UsrAlt_tAcid is missing, and then copy a TestemunhaAcidenteInfo
' into the row or hand it to the base class. Where, Aggregate and Joins lazily create helpers that
' register conditions in the base Query, and their per-column caches live until the matching reset
' method clears them.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so instances come from a derived class. The base SqlClientEntity supplies the row
''' storage, the cursor (Rewind, MoveNext, DefaultView, RowCount) and the SQL execution that every
''' method below relies on.
''' </summary>
Public MustInherit Class _TestemunhaAcidente
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot, together with the
    ''' column name, to the base GetField, so these ten slots line up one to one with the ten
    ''' entries in ColumnNames and Parameters.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' Stays Nothing until the first call to ColumnNamesCOM, which creates it and keeps it for the
    ''' life of the entity.
    ''' </summary>
    Private _columnNamesCOM As TestemunhaAcidenteColumnNames

'*******************************************************************
'MÈtodo que instancia a classe 	 					 
Public Sub New() 
  ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
  ' commands and every condition registered through Where. This constructor is the only place in
  ' the class that assigns it, so it is set before any of those can run.
  Me.QuerySource = "TestemunhaAcidente"
End Sub

    ''' <summary>
    ''' Overloads lets this parameterless AddNew sit beside AddNew(TestemunhaAcidenteInfo). That
    ''' overload calls MyBase.AddNew directly, so it never passes through this override.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

'*******************************************************************
'MÈtodo que faz o select na tabela TestemunhaAcidente 				 
Public Function LoadAll() As Boolean

    ' Nothing is passed as the parameter set because the statement has no placeholders, only the
    ' table name.
    Dim parameters As ListDictionary = Nothing

    ' Returns the Boolean from LoadFromSql unchanged. Unlike LoadByPrimaryKey and the commands,
    ' the table name is not wrapped in brackets here.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

End Function

'*******************************************************************
'M√©todo que carrega a classe por PrimaryKey
Public Overridable Overloads Function LoadByPrimaryKey(ByVal NumCapRH_tAcid As Integer, ByVal NumCAT_tAcid As Integer, ByVal Numero_tAcid As Integer) As Boolean
    ' The three key values go into a ListDictionary keyed by the Parameter objects from the
    ' Parameters class. They are added in the same order that GetPrimaryKeyFields lists the key
    ' columns.
    Dim parameters As New ListDictionary
    Dim wherePrimaryKey As String = ""

    ' Cria Relacao de parametros usados na Query
    parameters.Add(_TestemunhaAcidente.Parameters.NumCapRH_tAcid, NumCapRH_tAcid)
    parameters.Add(_TestemunhaAcidente.Parameters.NumCAT_tAcid, NumCAT_tAcid)
    parameters.Add(_TestemunhaAcidente.Parameters.Numero_tAcid, Numero_tAcid)

    ' Cria Declaracao de Parametros
    Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
    ' At this step wherePrimaryKey is still empty, so the text ends in "WHERE ". The condition is
    ' fetched on the next step and appended only when LoadFromSql is called. Example: with
    ' declaration text D from CriaDeclaracaoParametros and base condition K, the final text is D
    ' followed by "SELECT * FROM [TestemunhaAcidente] WHERE " followed by K.
    sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & wherePrimaryKey


    ' The key condition comes from the base GetWherePrimaryKey. The dictionary built above travels
    ' with the SQL into LoadFromSql, so the declaration text and the values stay together.
    wherePrimaryKey = MyBase.GetWherePrimaryKey()

    ' The query text and the key condition are joined only here, as the first argument. The result
    ' of the load is returned as the base reports it.
    Dim sqlReaderResult As Boolean = MyBase.LoadFromSql(sql & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)


    Return sqlReaderResult
End Function

    ''' <summary>
    ''' Returns the same TestemunhaAcidenteColumnNames instance on every call after the first. It is
    ''' aimed at COM clients: that class carries ComClass, while ColumnNames, which this class uses
    ''' internally, is marked not visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As TestemunhaAcidenteColumnNames
        If (_columnNamesCOM Is Nothing) Then

            _columnNamesCOM = New TestemunhaAcidenteColumnNames
        End If
        Return _columnNamesCOM
    End Function

'*******************************************************************
'MÈtodo que retorna a propriedade NumCapRH_tAcid da tabela TestemunhaAcidente 				 
Public Overridable Property NumCapRH_tAcid() As Integer
    Get
        ' Every typed property follows this pattern. GetField resolves the column from the slot
        ' and the name, and GetInteger, GetString or GetDateTime converts the value. A column that
        ' may be null is read through its s_ counterpart below, which checks IsColumnNull first.
        Return Me.GetInteger(MyBase.GetField(Me.fields.NumCapRH_tAcid, "NumCapRH_tAcid"))
    End Get
    Set(ByVal Value As Integer)
        Me.SetInteger(MyBase.GetField(Me.fields.NumCapRH_tAcid, "NumCapRH_tAcid"), Value)
    End Set
End Property

''' <summary>
''' NumCapRH_tAcid, NumCAT_tAcid and Numero_tAcid together form the composite primary key listed in
''' GetPrimaryKeyFields. AddNew(info) and Delete use these three columns to find a matching loaded
''' row.
''' </summary>
Public Overridable Property NumCAT_tAcid() As Integer
    Get
        Return Me.GetInteger(MyBase.GetField(Me.fields.NumCAT_tAcid, "NumCAT_tAcid"))
    End Get
    Set(ByVal Value As Integer)
        Me.SetInteger(MyBase.GetField(Me.fields.NumCAT_tAcid, "NumCAT_tAcid"), Value)
    End Set
End Property

Public Overridable Property Numero_tAcid() As Integer
    Get
        Return Me.GetInteger(MyBase.GetField(Me.fields.Numero_tAcid, "Numero_tAcid"))
    End Get
    Set(ByVal Value As Integer)
        Me.SetInteger(MyBase.GetField(Me.fields.Numero_tAcid, "Numero_tAcid"), Value)
    End Set
End Property

Public Overridable Property Nome_tAcid() As String
    Get
        ' Nome_tAcid is one of the three fields that ValidaDadosNotNull requires, and its command
        ' parameter is VarChar of size 80.
        Return Me.GetString(MyBase.GetField(Me.fields.Nome_tAcid, "Nome_tAcid"))
    End Get
    Set(ByVal Value As String)
        Me.SetString(MyBase.GetField(Me.fields.Nome_tAcid, "Nome_tAcid"), Value)
    End Set
End Property

Public Overridable Property NumBrr_tAcid() As Integer
    Get
        ' NumBrr_tAcid and NumLogr_tAcid are plain Integer columns. AddNew(info) and GetInfoData
        ' copy them without a null check, unlike Telefone_tAcid and NumEnd_tAcid.
        Return Me.GetInteger(MyBase.GetField(Me.fields.NumBrr_tAcid, "NumBrr_tAcid"))
    End Get
    Set(ByVal Value As Integer)
        Me.SetInteger(MyBase.GetField(Me.fields.NumBrr_tAcid, "NumBrr_tAcid"), Value)
    End Set
End Property

Public Overridable Property NumLogr_tAcid() As Integer
    Get
        Return Me.GetInteger(MyBase.GetField(Me.fields.NumLogr_tAcid, "NumLogr_tAcid"))
    End Get
    Set(ByVal Value As Integer)
        Me.SetInteger(MyBase.GetField(Me.fields.NumLogr_tAcid, "NumLogr_tAcid"), Value)
    End Set
End Property

Public Overridable Property Telefone_tAcid() As String
    Get
        ' Telefone_tAcid may be null. AddNew(info) and GetInfoData test IsColumnNull before
        ' copying it, and its command parameter is VarChar of size 12.
        Return Me.GetString(MyBase.GetField(Me.fields.Telefone_tAcid, "Telefone_tAcid"))
    End Get
    Set(ByVal Value As String)
        Me.SetString(MyBase.GetField(Me.fields.Telefone_tAcid, "Telefone_tAcid"), Value)
    End Set
End Property

Public Overridable Property DataAlt_tAcid() As Date
    Get
        ' DataAlt_tAcid is required: ValidaDadosNotNull rejects an info whose date still holds the
        ' default Date value.
        Return Me.GetDateTime(MyBase.GetField(Me.fields.DataAlt_tAcid, "DataAlt_tAcid"))
    End Get
    Set(ByVal Value As Date)
        Me.SetDateTime(MyBase.GetField(Me.fields.DataAlt_tAcid, "DataAlt_tAcid"), Value)
    End Set
End Property

Public Overridable Property UsrAlt_tAcid() As String
    Get
        ' UsrAlt_tAcid is required by ValidaDadosNotNull, and its command parameter is VarChar of
        ' size 8.
        Return Me.GetString(MyBase.GetField(Me.fields.UsrAlt_tAcid, "UsrAlt_tAcid"))
    End Get
    Set(ByVal Value As String)
        Me.SetString(MyBase.GetField(Me.fields.UsrAlt_tAcid, "UsrAlt_tAcid"), Value)
    End Set
End Property

Public Overridable Property NumEnd_tAcid() As String
    Get
        ' NumEnd_tAcid is a String column with a VarChar parameter of size 20. It is null-checked
        ' on copy in the same way as Telefone_tAcid.
        Return Me.GetString(MyBase.GetField(Me.fields.NumEnd_tAcid, "NumEnd_tAcid"))
    End Get
    Set(ByVal Value As String)
        Me.SetString(MyBase.GetField(Me.fields.NumEnd_tAcid, "NumEnd_tAcid"), Value)
    End Set
End Property

' Propriedades Property Get
Public Overridable Property s_NumCapRH_tAcid() As String
    Get
        ' The s_ properties expose each column as text and map null to the empty string in both
        ' directions. Reading a null column gives String.Empty, and assigning String.Empty calls
        ' SetColumnNull instead of storing a value. Example: s_NumCapRH_tAcid = "" leaves the
        ' column null, while s_NumCapRH_tAcid = "15" passes through SetIntegerAsString and then
        ' the typed setter.
        If Me.IsColumnNull(ColumnNames.NumCapRH_tAcid) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_tAcid, "NumCapRH_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        ' The VB = operator treats a Nothing string as equal to "", so assigning Nothing also sets
        ' the column null.
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumCapRH_tAcid)
        Else
            ' Non-empty text is converted by the base SetIntegerAsString and then stored through
            ' the typed NumCapRH_tAcid setter, so a single path writes the value.
            Me.NumCapRH_tAcid = MyBase.SetIntegerAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_NumCAT_tAcid() As String
    Get
        ' NumCAT_tAcid follows the same null-to-empty mapping as the other s_ properties.
        If Me.IsColumnNull(ColumnNames.NumCAT_tAcid) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCAT_tAcid, "NumCAT_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumCAT_tAcid)
        Else
            Me.NumCAT_tAcid = MyBase.SetIntegerAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_Numero_tAcid() As String
    Get
        ' Numero_tAcid is the third key column. Setting it to empty text through this property
        ' makes that key column null.
        If Me.IsColumnNull(ColumnNames.Numero_tAcid) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Numero_tAcid, "Numero_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.Numero_tAcid)
        Else
            Me.Numero_tAcid = MyBase.SetIntegerAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_Nome_tAcid() As String
    Get
        ' Text columns convert through GetStringAsString and SetStringAsString. Through
        ' s_Nome_tAcid an empty name can only become null, never an empty string.
        If Me.IsColumnNull(ColumnNames.Nome_tAcid) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nome_tAcid, "Nome_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.Nome_tAcid)
        Else
            Me.Nome_tAcid = MyBase.SetStringAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_NumBrr_tAcid() As String
    Get
        ' The integer s_ properties all convert with GetIntegerAsString and SetIntegerAsString.
        If Me.IsColumnNull(ColumnNames.NumBrr_tAcid) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumBrr_tAcid, "NumBrr_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumBrr_tAcid)
        Else
            Me.NumBrr_tAcid = MyBase.SetIntegerAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_NumLogr_tAcid() As String
    Get
        If Me.IsColumnNull(ColumnNames.NumLogr_tAcid) Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLogr_tAcid, "NumLogr_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumLogr_tAcid)
        Else
            Me.NumLogr_tAcid = MyBase.SetIntegerAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_Telefone_tAcid() As String
    Get
        ' Telefone_tAcid has the same null handling as the other text columns: empty text in, null
        ' stored.
        If Me.IsColumnNull(ColumnNames.Telefone_tAcid) Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Telefone_tAcid, "Telefone_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.Telefone_tAcid)
        Else
            Me.Telefone_tAcid = MyBase.SetStringAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_DataAlt_tAcid() As String
    Get
        If Me.IsColumnNull(ColumnNames.DataAlt_tAcid) Then
            Return String.Empty
        Else
            ' Dates convert to and from text with the base GetDateTimeAsString and
            ' SetDateTimeAsString, so the text format is whatever those methods produce and
            ' accept.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_tAcid, "DataAlt_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.DataAlt_tAcid)
        Else
            ' Non-empty text is parsed by SetDateTimeAsString and then stored through the typed
            ' DataAlt_tAcid setter.
            Me.DataAlt_tAcid = MyBase.SetDateTimeAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_UsrAlt_tAcid() As String
    Get
        If Me.IsColumnNull(ColumnNames.UsrAlt_tAcid) Then
            Return String.Empty
        Else
            ' UsrAlt_tAcid converts through the same string helpers as Nome_tAcid.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_tAcid, "UsrAlt_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.UsrAlt_tAcid)
        Else
            Me.UsrAlt_tAcid = MyBase.SetStringAsString(Value)
        End If
    End Set
End Property

Public Overridable Property s_NumEnd_tAcid() As String
    Get
        If Me.IsColumnNull(ColumnNames.NumEnd_tAcid) Then
            Return String.Empty
        Else
            ' NumEnd_tAcid is read as text through GetStringAsString, not converted from an
            ' integer.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumEnd_tAcid, "NumEnd_tAcid"))
        End If
    End Get
    Set(ByVal Value As String)
        If String.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumEnd_tAcid)
        Else
            Me.NumEnd_tAcid = MyBase.SetStringAsString(Value)
        End If
    End Set
End Property


'*******************************************************************
'Atributo interno de condicao WHERE que sera usada pela Collection
Private _whereClause As WhereClause = Nothing

'*******************************************************************
'Cria o objeto WHERE que sera usado pela Collection
Public ReadOnly Property Where() As WhereClause
    Get
        ' The clause is created on first read and kept. Conditions it caches therefore survive
        ' between reads. It receives Me so that its tear-offs can reach Query and QuerySource.
        If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
        End If

        Return _whereClause
    End Get
End Property

'*******************************************************************
'Atributo interno de Consulta que sera usada pela Collection
Private _aggregateClause As AggregateClause = Nothing

'*******************************************************************
'Cria o objeto AggregateClause que sera usado pela Collection
Public ReadOnly Property Aggregate() As AggregateClause
    Get
        ' Created once, like Where, so the aggregate parameters it caches stay attached to this
        ' entity's Query.
        If _aggregateClause Is Nothing Then
            _aggregateClause = New AggregateClause(Me)
        End If

        Return _aggregateClause
    End Get
End Property

'*******************************************************************
'MÈtodo que cria Command de Insert 
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    ' The insert command is built fresh on every call, with all ten parameters appended before its
    ' text is composed.
    Dim cmd As Command = New CommandClass
    Dim Names As New Text.StringBuilder
    Dim Values As New Text.StringBuilder

    cmd.CommandType = CommandTypeEnum.adCmdText

    ' CreateParameters fixes the parameter order, and the column list and the ? placeholders are
    ' built by walking that same order. So the nth ? binds to the nth parameter.
    CreateParameters(cmd)

    Dim p As Parameter
    For Each p In cmd.Parameters
        Names.Append("[")
        ' Column names come from the parameter names with the @ removed, so @Nome_tAcid becomes
        ' [Nome_tAcid]. Each parameter name must therefore equal its column name apart from the @.
        Names.Append(p.Name.Replace("@", ""))
        Names.Append("],")

        Values.Append("?,")
    Next

    ' ToString(0, Length - 1) drops the trailing comma from both lists. With the ten parameters
    ' the text is INSERT INTO [TestemunhaAcidente]
    ' ([NumCapRH_tAcid],[NumCAT_tAcid],...,[NumEnd_tAcid]) VALUES (?,?,?,?,?,?,?,?,?,?).
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Names.ToString(0, Names.Length - 1), _
    Values.ToString(0, Values.Length - 1))

    Return cmd
End Function

'*******************************************************************
'MÈtodo que cria Command de Update 
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd As Command = New CommandClass

    cmd.CommandType = CommandTypeEnum.adCmdText

    ' The update command appends the same ten parameters as the insert, in the same order.
    CreateParameters(cmd)

    ' The UPDATE text comes from the base GetSQLUpdate, which receives the parameter collection
    ' just built.
    cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

    Return cmd
End Function

'*******************************************************************
'MÈtodo que cria Command de Delete 
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    Dim strSql As New Text.StringBuilder
    Dim cmd As Command = New CommandClass

    ' Only the three key parameters are appended, in the order of GetPrimaryKeyFields, so the
    ' delete needs no value for any other column.
    cmd.CommandType = CommandTypeEnum.adCmdText
    '** Monta Parameters para Primary Key

    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.NumCapRH_tAcid)

    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.NumCAT_tAcid)

    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.Numero_tAcid)

    'Monta As Strings de SQL 
    cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

    With cmd
        ' The DELETE is appended after the declaration text from CriaDeclaracaoParametros,
        ' mirroring the SELECT in LoadByPrimaryKey: declarations first, then DELETE FROM
        ' [TestemunhaAcidente] WHERE followed by the base key condition.
        .CommandText = .CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

    End With

    Return cmd
End Function

'*******************************************************************
'MÈtodo interno que cria os parametros que serao do Delete Insert e Update 		 
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


    ' Appends all ten columns in a fixed order, which GetInsertCommand turns into its column list.
    ' A new column needs an entry here, as well as in Parameters, ColumnNames and MyFields.
    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.NumCapRH_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.NumCAT_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.Numero_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.Nome_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.NumBrr_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.NumLogr_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.Telefone_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.DataAlt_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.UsrAlt_tAcid)


    cmd.Parameters.Append(_TestemunhaAcidente.Parameters.NumEnd_tAcid)

End Sub

'*******************************************************************
'MÈtodo Que indica as primarykeys da Tabela TestemunhaAcidente		 
Protected Overrides Function GetPrimaryKeyFields() As String()
    ' The key is composite, made of three Integer columns. The same three appear in this order in
    ' LoadByPrimaryKey, GetDeleteCommand and Delete(keys).
    Return New String() {ColumnNames.NumCapRH_tAcid, ColumnNames.NumCAT_tAcid, ColumnNames.Numero_tAcid}
End Function

'*******************************************************************
'MÈtodo Que posiciona o cursor em uma determinada linha de retorno 
Public Sub Item(ByVal Index As Integer)
    ' The cursor is positioned by a zero-based index: rewind, then step forward, so each call
    ' costs Index moves. An index of 0 or less lands on the first row. An index at or past
    ' RowCount steps RowCount - 1 times and ends on the last row. Example: with 5 rows, Item(2)
    ' rewinds and moves twice to the third row, and Item(7) moves 4 times. With no rows the loops
    ' do nothing.
    If (Index >= MyBase.RowCount()) Then
        Dim cont As Integer
        MyBase.Rewind()
        For cont = 0 To MyBase.RowCount() - 2
            MyBase.MoveNext()
        Next

    Else
        If (Index <= 0) Then
            MyBase.Rewind()
        Else
            Dim cont As Integer
            MyBase.Rewind()
            For cont = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End If

End Sub

'*******************************************************************
'Atributo interno de Join  que sera usada pela Collection
Private _joins As JoinsProxy = Nothing

    '*******************************************************************
    'Cria o objeto Joins que sera usado pela Collection
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is handed to Query.SetJoins only once, when it is created. Later reads
            ' return that same instance, so the object callers fill is the one Query was given.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    '<Insert=PreCustomization/>
    'ValidaÁıes criadas pela empresa

    Private Sub ValidaDados(ByVal objTestemunhaAcidenteInfo As TestemunhaAcidenteInfo)
        '<Insert=CustomizationValidaDados/>
        Try
            ' AddNew(info), Insert and Alter all validate through here before they touch the row
            ' or call the base class, so a failed check changes nothing.
            ValidaDadosNotNull(objTestemunhaAcidenteInfo)
        Catch ex As Exception
            ' Throw without an operand rethrows the same exception and keeps its stack trace. The
            ' same catch pattern recurs in the methods below.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Receives the three key values and is called by both Delete overloads before anything is
    ''' removed. Delete(keys) therefore runs it twice: once directly and once inside Delete(info).
    ''' </summary>
    Private Sub ValidaDELETE(ByVal NumCapRH_tAcid As Integer, ByVal NumCAT_tAcid As Integer, ByVal Numero_tAcid As Integer)
        '<Insert=CustomizationDeleteBeforeLoad/>
        Try

        Catch ex As Exception
            Throw
        End Try


    End Sub

    Private Sub ValidaDadosNotNull(ByVal objTestemunhaAcidenteInfo As TestemunhaAcidenteInfo)
        '<Insert=CustomizationValidaDadosNotNull/>
        Dim strCampos As String = ""


        Try
            ' Only Nothing counts as missing for the string fields, so an empty Nome_tAcid or
            ' UsrAlt_tAcid passes this check.
            If (objTestemunhaAcidenteInfo.Nome_tAcid Is Nothing) Then
                strCampos = strCampos & "Nome_tAcid,"
            End If
            ' #12:00:00 AM# has no date part, so it equals the default Date value, midnight on 1
            ' January of year 1. An info whose DataAlt_tAcid was never set is therefore reported
            ' as missing.
            If (objTestemunhaAcidenteInfo.DataAlt_tAcid = #12:00:00 AM#) Then
                strCampos = strCampos & "DataAlt_tAcid,"
            End If
            If (objTestemunhaAcidenteInfo.UsrAlt_tAcid Is Nothing) Then
                strCampos = strCampos & "UsrAlt_tAcid,"
            End If


            ' Every missing field is collected first and then reported in one exception, so the
            ' caller sees all gaps at once.
            If strCampos <> "" Then
                ' Each name is followed by a comma. Example: with Nome_tAcid and UsrAlt_tAcid both
                ' Nothing, strCampos is "Nome_tAcid,UsrAlt_tAcid," and that text goes to
                ' ExceptionValoresInvalidos with an empty first argument.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub

    '*******************************************************************
    'MÈtodo que faz a inclusao de um nova linha de registro utilizando AddNew 
    Public Overloads Sub AddNew(ByVal objTestemunhaAcidenteInfo As TestemunhaAcidenteInfo)
        '<Insert=CustomizationAddNew/>
        Try ' EXECUTE VALIDAÈAO DE DADOS
            ' Validation comes first, so an invalid info neither moves the cursor nor adds a row.
            ValidaDados(objTestemunhaAcidenteInfo)

            ' When rows are loaded, the key is looked up first, so an info whose key matches a
            ' loaded row overwrites that row instead of adding a second one. A new row is added
            ' only when DefaultView is at EOF after the search. Example: with three rows loaded
            ' and the info key equal to the second row's key, no row is added and the second row
            ' receives the values.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objTestemunhaAcidenteInfo)
                ' Caso n„o tenha encontrado a chave adicionar novo registro
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If

            ' All columns are then written into whichever row is current, new or found. For a
            ' found row the key columns are rewritten with the same values.
            Me.NumCapRH_tAcid = objTestemunhaAcidenteInfo.NumCapRH_tAcid

            Me.NumCAT_tAcid = objTestemunhaAcidenteInfo.NumCAT_tAcid

            Me.Numero_tAcid = objTestemunhaAcidenteInfo.Numero_tAcid

            Me.Nome_tAcid = objTestemunhaAcidenteInfo.Nome_tAcid

            Me.NumBrr_tAcid = objTestemunhaAcidenteInfo.NumBrr_tAcid

            Me.NumLogr_tAcid = objTestemunhaAcidenteInfo.NumLogr_tAcid

            ' Telefone_tAcid and NumEnd_tAcid keep a null from the info: when the info marks them
            ' null, the row column is set null instead of copied. The other eight columns are
            ' copied as they are.
            If objTestemunhaAcidenteInfo.IsColumnNull(objTestemunhaAcidenteInfo.ColumnNames.Telefone_tAcid) Then
                SetColumnNull(objTestemunhaAcidenteInfo.ColumnNames.Telefone_tAcid)
            Else
                Me.Telefone_tAcid = objTestemunhaAcidenteInfo.Telefone_tAcid
            End If

            Me.DataAlt_tAcid = objTestemunhaAcidenteInfo.DataAlt_tAcid

            Me.UsrAlt_tAcid = objTestemunhaAcidenteInfo.UsrAlt_tAcid

            If objTestemunhaAcidenteInfo.IsColumnNull(objTestemunhaAcidenteInfo.ColumnNames.NumEnd_tAcid) Then
                SetColumnNull(objTestemunhaAcidenteInfo.ColumnNames.NumEnd_tAcid)
            Else
                Me.NumEnd_tAcid = objTestemunhaAcidenteInfo.NumEnd_tAcid
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '*******************************************************************
    'MÈtodo que faz a inclusao de um nova linha de registro utilizando Insert 	  
    Public Sub Insert(ByVal objTestemunhaAcidenteInfo As TestemunhaAcidenteInfo)
        '<Insert=CustomizationInsert/>
        Try ' EXECUTE VALIDAÈAO DE DADOS
            ' Validation runs before MyBase.Insert, so an info missing a required field never
            ' reaches the base insert.
            ValidaDados(objTestemunhaAcidenteInfo)
            MyBase.Insert(objTestemunhaAcidenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '*******************************************************************
    'MÈtodo que faz o update de uma linha de registro 		 
    Public Sub Alter(ByVal objTestemunhaAcidenteInfo As TestemunhaAcidenteInfo)
        '<Insert=CustomizationAlter/>
        Try ' EXECUTE VALIDAÈAO DE DADOS
            ' Alter uses the same order as Insert: ValidaDados first, then the base Alter with the
            ' whole info object.
            ValidaDados(objTestemunhaAcidenteInfo)
            MyBase.Alter(objTestemunhaAcidenteInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    '*******************************************************************
    'MÈtodo que deleta um registro da tabela TestemunhaAcidente 
    Public Sub Delete(ByVal NumCapRH_tAcid As Integer, ByVal NumCAT_tAcid As Integer, ByVal Numero_tAcid As Integer)
        '<Insert=CustomizationDelete/>
        '<Insert=CustomizationDeleteBeforeLoad/>


        Try ' EXECUTE VALIDAÈAO DE DADOS
            ' The keys are checked here and again inside Delete(info).
            ValidaDELETE(NumCapRH_tAcid, NumCAT_tAcid, Numero_tAcid)


            ' Only the three key fields of the new info are set, and the rest keep their defaults.
            ' Delete(info) itself reads only the key fields, though it passes the whole object to
            ' MyBase.Delete.
            Dim objTestemunhaAcidenteInfo As New TestemunhaAcidenteInfo
            objTestemunhaAcidenteInfo.NumCapRH_tAcid = NumCapRH_tAcid

            objTestemunhaAcidenteInfo.NumCAT_tAcid = NumCAT_tAcid

            objTestemunhaAcidenteInfo.Numero_tAcid = Numero_tAcid
            Delete(objTestemunhaAcidenteInfo)

            '<Insert=CustomizationDeleteAfterLoad/>

        Catch ex As Exception
            Throw
        End Try
    End Sub
    '*******************************************************************
    'MÈtodo que deleta um registro da tabela TestemunhaAcidente
    Public Sub Delete(ByVal objTestemunhaAcidenteInfo As TestemunhaAcidenteInfo)

        Dim objAcessoDado As TestemunhaAcidente

        objAcessoDado = New TestemunhaAcidente


        Try ' EXECUTE VALIDAÈAO DE DADOS
            ValidaDELETE(objTestemunhaAcidenteInfo.NumCapRH_tAcid, objTestemunhaAcidenteInfo.NumCAT_tAcid, objTestemunhaAcidenteInfo.Numero_tAcid)

            ' The base Delete runs first, and the loaded rows are touched only after it returns.
            ' If it throws, the in-memory rows stay as they were.
            MyBase.Delete(objTestemunhaAcidenteInfo)

            ' With rows loaded, the matching local row is removed as well, so the loaded set
            ' matches the delete. With no rows loaded, this part is skipped.
            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored after the removal.
                Me.ArmazenarPosicaoEFiltro()

                Dim obj As New TestemunhaAcidenteInfo()

                obj.NumCapRH_tAcid = objTestemunhaAcidenteInfo.NumCapRH_tAcid
                obj.NumCAT_tAcid = objTestemunhaAcidenteInfo.NumCAT_tAcid
                obj.Numero_tAcid = objTestemunhaAcidenteInfo.Numero_tAcid
                ' The search gets a fresh info holding only the key fields, so the caller's other
                ' fields play no part in it.
                Me.FindByPrimaryKey(obj)

                ' If no row matches, EOF is True and nothing local changes. Otherwise the current
                ' row is deleted from DefaultView and AcceptChanges is called.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                ' Runs whether or not a row was found, so the saved position and filter are always
                ' put back.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '*******************************************************************
    '*  MÈtodo para retornar os dados de TestemunhaAcidente vindo do banco
    Public Function GetInfoData() As TestemunhaAcidenteInfo
        Dim objInfo As New TestemunhaAcidenteInfo
        ' Values are copied only when neither EOF nor BOF holds, that is, when a row is
        ' current. Otherwise the returned info keeps its default values.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            ' The three key columns are copied first, through the typed getters, with no null
            ' check.
            objInfo.NumCapRH_tAcid = Me.NumCapRH_tAcid

            objInfo.NumCAT_tAcid = Me.NumCAT_tAcid

            objInfo.Numero_tAcid = Me.Numero_tAcid

            objInfo.Nome_tAcid = Me.Nome_tAcid

            objInfo.NumBrr_tAcid = Me.NumBrr_tAcid

            objInfo.NumLogr_tAcid = Me.NumLogr_tAcid

            ' Telefone_tAcid and NumEnd_tAcid are copied only when not null, so a null column
            ' leaves that info field at its default. IsColumnNull receives the literal column
            ' names here, which equal the ColumnNames constants.
            If Not IsColumnNull("Telefone_tAcid") Then
                objInfo.Telefone_tAcid = Me.Telefone_tAcid
            End If

            objInfo.DataAlt_tAcid = Me.DataAlt_tAcid

            objInfo.UsrAlt_tAcid = Me.UsrAlt_tAcid

            If Not IsColumnNull("NumEnd_tAcid") Then
                objInfo.NumEnd_tAcid = Me.NumEnd_tAcid
            End If

        End If

        Return objInfo

    End Function
    '*******************************************************************
    'Parametros do command
    '<Insert=PosCustomization/>
    <Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read, so this class stores no
        ''' Parameter. The name carries the @ that GetInsertCommand strips to get the column name.
        ''' Integer and DateTime parameters pass size 0, while VarChar parameters pass the column
        ''' width.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_tAcid", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCAT_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCAT_tAcid", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Numero_tAcid", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Nome_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Nome_tAcid", System.Data.SqlDbType.VarChar, 80)
            End Get
        End Property

        Public Shared ReadOnly Property NumBrr_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumBrr_tAcid", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLogr_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumLogr_tAcid", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Telefone_tAcid() As Parameter
            Get
                ' The VarChar widths are 80 for Nome_tAcid, 12 for Telefone_tAcid, 8 for
                ' UsrAlt_tAcid and 20 for NumEnd_tAcid.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Telefone_tAcid", System.Data.SqlDbType.VarChar, 12)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_tAcid", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_tAcid", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumEnd_tAcid() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEnd_tAcid", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Instance copy of the column names for COM clients, reached through ColumnNamesCOM. Its
    ''' values must stay equal to the ColumnNames constants, which the rest of the class uses.
    ''' </summary>
    <ComClass()> Public Class TestemunhaAcidenteColumnNames

        Public ReadOnly Property NumCapRH_tAcid() As String
            Get
                Return "NumCapRH_tAcid"
            End Get
        End Property

        Public ReadOnly Property NumCAT_tAcid() As String
            Get
                Return "NumCAT_tAcid"
            End Get
        End Property

        Public ReadOnly Property Numero_tAcid() As String
            Get
                Return "Numero_tAcid"
            End Get
        End Property

        Public ReadOnly Property Nome_tAcid() As String
            Get
                Return "Nome_tAcid"
            End Get
        End Property

        Public ReadOnly Property NumBrr_tAcid() As String
            Get
                Return "NumBrr_tAcid"
            End Get
        End Property

        Public ReadOnly Property NumLogr_tAcid() As String
            Get
                Return "NumLogr_tAcid"
            End Get
        End Property

        Public ReadOnly Property Telefone_tAcid() As String
            Get
                Return "Telefone_tAcid"
            End Get
        End Property

        Public ReadOnly Property DataAlt_tAcid() As String
            Get
                Return "DataAlt_tAcid"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tAcid() As String
            Get
                Return "UsrAlt_tAcid"
            End Get
        End Property

        Public ReadOnly Property NumEnd_tAcid() As String
            Get
                Return "NumEnd_tAcid"
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Constants used by the s_ properties, GetPrimaryKeyFields and the where, aggregate and join
    ''' tear-offs. They are kept out of COM, which gets TestemunhaAcidenteColumnNames instead.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        Public Const NumCapRH_tAcid As String = "NumCapRH_tAcid"
        Public Const NumCAT_tAcid As String = "NumCAT_tAcid"
        Public Const Numero_tAcid As String = "Numero_tAcid"
        Public Const Nome_tAcid As String = "Nome_tAcid"
        Public Const NumBrr_tAcid As String = "NumBrr_tAcid"
        Public Const NumLogr_tAcid As String = "NumLogr_tAcid"
        Public Const Telefone_tAcid As String = "Telefone_tAcid"
        Public Const DataAlt_tAcid As String = "DataAlt_tAcid"
        Public Const UsrAlt_tAcid As String = "UsrAlt_tAcid"
        Public Const NumEnd_tAcid As String = "NumEnd_tAcid"
    End Class

    ''' <summary>
    ''' Private holder for the ten Field slots. The typed properties pass these slots to the base
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property NumCapRH_tAcid As Field

        Public Property NumCAT_tAcid As Field

        Public Property Numero_tAcid As Field

        Public Property Nome_tAcid As Field

        Public Property NumBrr_tAcid As Field

        Public Property NumLogr_tAcid As Field

        Public Property Telefone_tAcid As Field

        Public Property DataAlt_tAcid As Field

        Public Property UsrAlt_tAcid As Field

        Public Property NumEnd_tAcid As Field

    End Class

    ''' <summary>
    ''' Builds equality conditions for the entity's Query. Each column property yields a
    ''' WhereParameter registered under the entity's QuerySource. The cached per-column copies make
    ''' repeated reads refer to the same condition.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' TearOff is created once and holds no per-column state, which is why WhereClauseReset
        ''' leaves it in place.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Unlike the WhereClause properties, every read of a property here creates and registers a
        ''' new WhereParameter. Reading Nome_tAcid twice adds two conditions on that column, so one
        ''' column can carry more than one condition.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_tAcid() As WhereParameter
                Get
                    ' The WhereParameter starts with the Equal operand and is given the column's
                    ' command parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_tAcid, Parameters.NumCapRH_tAcid, WhereParameter.Operand.Equal)
                    ' The object returned is the one just registered with AddWhereParemeter, so
                    ' values the caller sets on it afterwards are seen by the query through the
                    ' same reference.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCAT_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCAT_tAcid, Parameters.NumCAT_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_tAcid, Parameters.Numero_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_tAcid, Parameters.Nome_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrr_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBrr_tAcid, Parameters.NumBrr_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLogr_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLogr_tAcid, Parameters.NumLogr_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Telefone_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Telefone_tAcid, Parameters.Telefone_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_tAcid, Parameters.DataAlt_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_tAcid, Parameters.UsrAlt_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnd_tAcid() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnd_tAcid, Parameters.NumEnd_tAcid, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach the entity's Query and QuerySource. Because this class
            ''' is nested, it can read WhereClause's private _entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property NumCapRH_tAcid() As WhereParameter
            Get
                ' The first read registers the condition through TearOff and caches it. Later
                ' reads return the cache and register nothing, so each column gets at most one
                ' condition this way until WhereClauseReset.
                If _NumCapRH_tAcid_W Is Nothing Then
                    _NumCapRH_tAcid_W = TearOff.NumCapRH_tAcid
                End If
                Return _NumCapRH_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumCAT_tAcid() As WhereParameter
            Get
                If _NumCAT_tAcid_W Is Nothing Then
                    _NumCAT_tAcid_W = TearOff.NumCAT_tAcid
                End If
                Return _NumCAT_tAcid_W
            End Get
        End Property

        Public ReadOnly Property Numero_tAcid() As WhereParameter
            Get
                If _Numero_tAcid_W Is Nothing Then
                    _Numero_tAcid_W = TearOff.Numero_tAcid
                End If
                Return _Numero_tAcid_W
            End Get
        End Property

        Public ReadOnly Property Nome_tAcid() As WhereParameter
            Get
                If _Nome_tAcid_W Is Nothing Then
                    _Nome_tAcid_W = TearOff.Nome_tAcid
                End If
                Return _Nome_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumBrr_tAcid() As WhereParameter
            Get
                If _NumBrr_tAcid_W Is Nothing Then
                    _NumBrr_tAcid_W = TearOff.NumBrr_tAcid
                End If
                Return _NumBrr_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumLogr_tAcid() As WhereParameter
            Get
                If _NumLogr_tAcid_W Is Nothing Then
                    _NumLogr_tAcid_W = TearOff.NumLogr_tAcid
                End If
                Return _NumLogr_tAcid_W
            End Get
        End Property

        Public ReadOnly Property Telefone_tAcid() As WhereParameter
            Get
                If _Telefone_tAcid_W Is Nothing Then
                    _Telefone_tAcid_W = TearOff.Telefone_tAcid
                End If
                Return _Telefone_tAcid_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_tAcid() As WhereParameter
            Get
                If _DataAlt_tAcid_W Is Nothing Then
                    _DataAlt_tAcid_W = TearOff.DataAlt_tAcid
                End If
                Return _DataAlt_tAcid_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tAcid() As WhereParameter
            Get
                If _UsrAlt_tAcid_W Is Nothing Then
                    _UsrAlt_tAcid_W = TearOff.UsrAlt_tAcid
                End If
                Return _UsrAlt_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumEnd_tAcid() As WhereParameter
            Get
                If _NumEnd_tAcid_W Is Nothing Then
                    _NumEnd_tAcid_W = TearOff.NumEnd_tAcid
                End If
                Return _NumEnd_tAcid_W
            End Get
        End Property

        ''' <summary>
        ''' Drops all ten cached conditions and flushes the query's where parameters. The caches and
        ''' the query's list are cleared together, so the next read of any column registers a new
        ''' condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCapRH_tAcid_W = Nothing
            _NumCAT_tAcid_W = Nothing
            _Numero_tAcid_W = Nothing
            _Nome_tAcid_W = Nothing
            _NumBrr_tAcid_W = Nothing
            _NumLogr_tAcid_W = Nothing
            _Telefone_tAcid_W = Nothing
            _DataAlt_tAcid_W = Nothing
            _UsrAlt_tAcid_W = Nothing
            _NumEnd_tAcid_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _NumCapRH_tAcid_W As WhereParameter = Nothing
        Private _NumCAT_tAcid_W As WhereParameter = Nothing
        Private _Numero_tAcid_W As WhereParameter = Nothing
        Private _Nome_tAcid_W As WhereParameter = Nothing
        Private _NumBrr_tAcid_W As WhereParameter = Nothing
        Private _NumLogr_tAcid_W As WhereParameter = Nothing
        Private _Telefone_tAcid_W As WhereParameter = Nothing
        Private _DataAlt_tAcid_W As WhereParameter = Nothing
        Private _UsrAlt_tAcid_W As WhereParameter = Nothing
        Private _NumEnd_tAcid_W As WhereParameter = Nothing


        ''' <summary>
        ''' Typed as BusinessEntity: the clause uses only Query and QuerySource from it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Parameters go to Query.AddAggregateParameter with no
    ''' operand and no QuerySource, and AggregateClauseReset clears the caches.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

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

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read here registers a fresh AggregateParameter, so repeated reads add repeated
        ''' aggregates on the same column.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_tAcid() As AggregateParameter
                Get
                    ' The local is named where but holds an AggregateParameter built from the
                    ' column name and its command parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_tAcid, Parameters.NumCapRH_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCAT_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCAT_tAcid, Parameters.NumCAT_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_tAcid, Parameters.Numero_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_tAcid, Parameters.Nome_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrr_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBrr_tAcid, Parameters.NumBrr_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLogr_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLogr_tAcid, Parameters.NumLogr_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Telefone_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Telefone_tAcid, Parameters.Telefone_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_tAcid, Parameters.DataAlt_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_tAcid, Parameters.UsrAlt_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnd_tAcid() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnd_tAcid, Parameters.NumEnd_tAcid)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property NumCapRH_tAcid() As AggregateParameter
            Get
                ' Cached after the first read, as in WhereClause, so reading the same property
                ' again adds nothing to the query.
                If _NumCapRH_tAcid_W Is Nothing Then
                    _NumCapRH_tAcid_W = TearOff.NumCapRH_tAcid
                End If
                Return _NumCapRH_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumCAT_tAcid() As AggregateParameter
            Get
                If _NumCAT_tAcid_W Is Nothing Then
                    _NumCAT_tAcid_W = TearOff.NumCAT_tAcid
                End If
                Return _NumCAT_tAcid_W
            End Get
        End Property

        Public ReadOnly Property Numero_tAcid() As AggregateParameter
            Get
                If _Numero_tAcid_W Is Nothing Then
                    _Numero_tAcid_W = TearOff.Numero_tAcid
                End If
                Return _Numero_tAcid_W
            End Get
        End Property

        Public ReadOnly Property Nome_tAcid() As AggregateParameter
            Get
                If _Nome_tAcid_W Is Nothing Then
                    _Nome_tAcid_W = TearOff.Nome_tAcid
                End If
                Return _Nome_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumBrr_tAcid() As AggregateParameter
            Get
                If _NumBrr_tAcid_W Is Nothing Then
                    _NumBrr_tAcid_W = TearOff.NumBrr_tAcid
                End If
                Return _NumBrr_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumLogr_tAcid() As AggregateParameter
            Get
                If _NumLogr_tAcid_W Is Nothing Then
                    _NumLogr_tAcid_W = TearOff.NumLogr_tAcid
                End If
                Return _NumLogr_tAcid_W
            End Get
        End Property

        Public ReadOnly Property Telefone_tAcid() As AggregateParameter
            Get
                If _Telefone_tAcid_W Is Nothing Then
                    _Telefone_tAcid_W = TearOff.Telefone_tAcid
                End If
                Return _Telefone_tAcid_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_tAcid() As AggregateParameter
            Get
                If _DataAlt_tAcid_W Is Nothing Then
                    _DataAlt_tAcid_W = TearOff.DataAlt_tAcid
                End If
                Return _DataAlt_tAcid_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tAcid() As AggregateParameter
            Get
                If _UsrAlt_tAcid_W Is Nothing Then
                    _UsrAlt_tAcid_W = TearOff.UsrAlt_tAcid
                End If
                Return _UsrAlt_tAcid_W
            End Get
        End Property

        Public ReadOnly Property NumEnd_tAcid() As AggregateParameter
            Get
                If _NumEnd_tAcid_W Is Nothing Then
                    _NumEnd_tAcid_W = TearOff.NumEnd_tAcid
                End If
                Return _NumEnd_tAcid_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the ten caches and calls FlushAggregateParameters, so the cached objects and the
        ''' query's list are emptied together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCapRH_tAcid_W = Nothing
            _NumCAT_tAcid_W = Nothing
            _Numero_tAcid_W = Nothing
            _Nome_tAcid_W = Nothing
            _NumBrr_tAcid_W = Nothing
            _NumLogr_tAcid_W = Nothing
            _Telefone_tAcid_W = Nothing
            _DataAlt_tAcid_W = Nothing
            _UsrAlt_tAcid_W = Nothing
            _NumEnd_tAcid_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _NumCapRH_tAcid_W As AggregateParameter = Nothing
        Private _NumCAT_tAcid_W As AggregateParameter = Nothing
        Private _Numero_tAcid_W As AggregateParameter = Nothing
        Private _Nome_tAcid_W As AggregateParameter = Nothing
        Private _NumBrr_tAcid_W As AggregateParameter = Nothing
        Private _NumLogr_tAcid_W As AggregateParameter = Nothing
        Private _Telefone_tAcid_W As AggregateParameter = Nothing
        Private _DataAlt_tAcid_W As AggregateParameter = Nothing
        Private _UsrAlt_tAcid_W As AggregateParameter = Nothing
        Private _NumEnd_tAcid_W As AggregateParameter = Nothing

#Region "Where Clause"
        ''' <summary>
        ''' The entity whose Query receives every aggregate parameter from this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
#End Region
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column text, and this class only caches references to
    ''' them.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built on the same JoinParameter, so conditions it adds land in the
        ''' dictionary that AddJoinCondition also checks.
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
        ''' Result columns are passed straight to the JoinParameter, and ClearResultColumn empties
        ''' that list there.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the ten cached references together, so a later read of a
        ''' column property adds a new condition instead of returning one already removed. It is
        ''' Protected, so only derived classes can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_tAcid_J = Nothing
            _NumCAT_tAcid_J = Nothing
            _Numero_tAcid_J = Nothing
            _Nome_tAcid_J = Nothing
            _NumBrr_tAcid_J = Nothing
            _NumLogr_tAcid_J = Nothing
            _Telefone_tAcid_J = Nothing
            _DataAlt_tAcid_J = Nothing
            _UsrAlt_tAcid_J = Nothing
            _NumEnd_tAcid_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim c As JoinCondition

            Dim primaryKey As String
            If FromJoinClause Is Nothing Then
            ' 17/04/2007 se n√£o foi selecionado um JoinParameter campos Join devem ser da tabela principal
                primaryKey = ColumnParameter.Name.Replace("@", "")
            Else
                primaryKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' When the key already exists, the stored condition is returned as it is, and the
            ' Operand passed in this call is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(primaryKey) Then
                c = _joinparameter.JoinConditions(primaryKey)
            Else
                ' A new condition here gets an empty string, False and two Nothing arguments. The
                ' tear-off conditions instead name TestemunhaAcidente as their last argument.
                c = New JoinCondition(primaryKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(c)
            End If

            Return c
        End Function

        Public ReadOnly Property NumCapRH_tAcid() As JoinCondition
            Get
                ' Cached per column, like the where clauses. The cache lives in this JoinClause,
                ' so a new JoinClause from JoinsProxy starts empty, but its tear-off still finds
                ' the existing condition in the dictionary by column name.
                If _NumCapRH_tAcid_J Is Nothing Then
                    _NumCapRH_tAcid_J = TearOff.NumCapRH_tAcid
                End If
                Return _NumCapRH_tAcid_J
            End Get
        End Property

        Public ReadOnly Property NumCAT_tAcid() As JoinCondition
            Get
                If _NumCAT_tAcid_J Is Nothing Then
                    _NumCAT_tAcid_J = TearOff.NumCAT_tAcid
                End If
                Return _NumCAT_tAcid_J
            End Get
        End Property

        Public ReadOnly Property Numero_tAcid() As JoinCondition
            Get
                If _Numero_tAcid_J Is Nothing Then
                    _Numero_tAcid_J = TearOff.Numero_tAcid
                End If
                Return _Numero_tAcid_J
            End Get
        End Property

        Public ReadOnly Property Nome_tAcid() As JoinCondition
            Get
                If _Nome_tAcid_J Is Nothing Then
                    _Nome_tAcid_J = TearOff.Nome_tAcid
                End If
                Return _Nome_tAcid_J
            End Get
        End Property

        Public ReadOnly Property NumBrr_tAcid() As JoinCondition
            Get
                If _NumBrr_tAcid_J Is Nothing Then
                    _NumBrr_tAcid_J = TearOff.NumBrr_tAcid
                End If
                Return _NumBrr_tAcid_J
            End Get
        End Property

        Public ReadOnly Property NumLogr_tAcid() As JoinCondition
            Get
                If _NumLogr_tAcid_J Is Nothing Then
                    _NumLogr_tAcid_J = TearOff.NumLogr_tAcid
                End If
                Return _NumLogr_tAcid_J
            End Get
        End Property

        Public ReadOnly Property Telefone_tAcid() As JoinCondition
            Get
                If _Telefone_tAcid_J Is Nothing Then
                    _Telefone_tAcid_J = TearOff.Telefone_tAcid
                End If
                Return _Telefone_tAcid_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_tAcid() As JoinCondition
            Get
                If _DataAlt_tAcid_J Is Nothing Then
                    _DataAlt_tAcid_J = TearOff.DataAlt_tAcid
                End If
                Return _DataAlt_tAcid_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tAcid() As JoinCondition
            Get
                If _UsrAlt_tAcid_J Is Nothing Then
                    _UsrAlt_tAcid_J = TearOff.UsrAlt_tAcid
                End If
                Return _UsrAlt_tAcid_J
            End Get
        End Property

        Public ReadOnly Property NumEnd_tAcid() As JoinCondition
            Get
                If _NumEnd_tAcid_J Is Nothing Then
                    _NumEnd_tAcid_J = TearOff.NumEnd_tAcid
                End If
                Return _NumEnd_tAcid_J
            End Get
        End Property

        Private _NumCapRH_tAcid_J As JoinCondition = Nothing
        Private _NumCAT_tAcid_J As JoinCondition = Nothing
        Private _Numero_tAcid_J As JoinCondition = Nothing
        Private _Nome_tAcid_J As JoinCondition = Nothing
        Private _NumBrr_tAcid_J As JoinCondition = Nothing
        Private _NumLogr_tAcid_J As JoinCondition = Nothing
        Private _Telefone_tAcid_J As JoinCondition = Nothing
        Private _DataAlt_tAcid_J As JoinCondition = Nothing
        Private _UsrAlt_tAcid_J As JoinCondition = Nothing
        Private _NumEnd_tAcid_J As JoinCondition = Nothing

#Region "Where Clause"

        ''' <summary>
        ''' The shared JoinParameter that holds the conditions and result columns for this join.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
#End Region

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Each property returns the condition for its column and creates it only when the
        ''' dictionary lacks that key, so repeated reads never add duplicates. The where and
        ''' aggregate tear-offs behave differently on this point.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_tAcid) Then
                        ' Keys here are bare column names, the same form AddJoinCondition uses
                        ' when FromJoinClause is Nothing, so both paths share one entry for a
                        ' given column.
                        c = New JoinCondition(ColumnNames.NumCapRH_tAcid, Parameters.NumCapRH_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.NumCapRH_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property NumCAT_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumCAT_tAcid) Then
                        c = New JoinCondition(ColumnNames.NumCAT_tAcid, Parameters.NumCAT_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.NumCAT_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property Numero_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Numero_tAcid) Then
                        c = New JoinCondition(ColumnNames.Numero_tAcid, Parameters.Numero_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.Numero_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property Nome_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Nome_tAcid) Then
                        c = New JoinCondition(ColumnNames.Nome_tAcid, Parameters.Nome_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.Nome_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property NumBrr_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumBrr_tAcid) Then
                        c = New JoinCondition(ColumnNames.NumBrr_tAcid, Parameters.NumBrr_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.NumBrr_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property NumLogr_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumLogr_tAcid) Then
                        c = New JoinCondition(ColumnNames.NumLogr_tAcid, Parameters.NumLogr_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.NumLogr_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property Telefone_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Telefone_tAcid) Then
                        c = New JoinCondition(ColumnNames.Telefone_tAcid, Parameters.Telefone_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.Telefone_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property DataAlt_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_tAcid) Then
                        c = New JoinCondition(ColumnNames.DataAlt_tAcid, Parameters.DataAlt_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.DataAlt_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_tAcid) Then
                        c = New JoinCondition(ColumnNames.UsrAlt_tAcid, Parameters.UsrAlt_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.UsrAlt_tAcid)
                    End If
                    Return c
                End Get
            End Property

            Public ReadOnly Property NumEnd_tAcid() As JoinCondition
                Get
                    Dim c As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumEnd_tAcid) Then
                        c = New JoinCondition(ColumnNames.NumEnd_tAcid, Parameters.NumEnd_tAcid, "", WhereParameter.Operand.Equal, False, Nothing, "TestemunhaAcidente")
                        _clause.AddJoinCondition(c)
                    Else
                        c = _clause.JoinConditions(ColumnNames.NumEnd_tAcid)
                    End If
                    Return c
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Holds the joined tables by alias and is registered with the entity's Query through the Joins
    ''' property.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy : Inherits ListJoinsParameter
        ''' <summary>
        ''' Gets an instance of JoinClause class.
        ''' </summary>
        ''' <param name="JoinedAlias">The table to be joined</param>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is made on every read around the stored JoinParameter, so
                    ' two reads of the same alias give different JoinClause objects that share one
                    ' JoinParameter and its conditions.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that is not in the list yields Nothing, so callers must check the
                    ' result before using it.
                    Return Nothing
                End If
            End Get

        End Property


    End Class

End Class
