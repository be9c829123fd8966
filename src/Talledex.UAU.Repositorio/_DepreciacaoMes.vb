' Maps the DepreciacaoMes table onto an entity built on SqlClientEntity: typed properties read and
' write columns of the current row, and s_ properties do the same through strings where empty
' means null. Load, insert, update and delete commands are all built from one set of parameter
' factories in the nested Parameters class. The DepreciacaoMesInfo overloads validate required
' fields, call the base persistence methods, then keep the loaded rows in step. Where, Aggregate
' and Joins lazily create helpers that register parameters with the base Query, and those stay
' registered until the matching reset runs.
Imports System
Imports System.Collections.Specialized

Imports System.Data
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Abstract entity for the DepreciacaoMes table. The derived DepreciacaoMes class is the type
''' Delete instantiates, and all SQL built here takes its table name from QuerySource.
''' </summary>
Public MustInherit Class _DepreciacaoMes
    Inherits Talledex.UAU.DAL.SqlClientEntity
    
    Public Sub New() 
        ' Every statement in this class brackets or prefixes this value as the table name, so
        ' changing it retargets all load, insert, update and delete SQL at once.
        Me.QuerySource = "DepreciacaoMes"
    End Sub
    
    Public Overrides Sub AddNew()
        MyBase.AddNew
        
    End Sub

    
''' <summary>
''' Loads every row of the table with a plain text command and no parameters. It returns whatever
''' the base LoadFromSql reports.
''' </summary>
Public Function LoadAll() As Boolean

' A null parameter list is passed because the statement has no placeholders.
Dim listParameters As ListDictionary = Nothing

Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)

End Function


''' <summary>
''' Loads the row matching the seven-part primary key. The parameters are added in the same
''' alphabetical order as GetPrimaryKeyFields and GetDeleteCommand. The key condition text comes
''' from the base GetWherePrimaryKey.
''' </summary>
Public Overridable Function LoadByPrimaryKey(Ano_DepMes As Short, CodIns_DepMes As String, DataDepreciacao_DepMes As Date, Empresa_DepMes As Short, NumPat_DepMes As Integer, NumProc_DepMes As Integer, Obra_DepMes As String) As Boolean

Dim listParameters As ListDictionary = New ListDictionary
Dim sqlWhere as String = ""

listParameters.Add(_DepreciacaoMes.Parameters.Ano_DepMes, Ano_DepMes)
listParameters.Add(_DepreciacaoMes.Parameters.CodIns_DepMes, CodIns_DepMes)
listParameters.Add(_DepreciacaoMes.Parameters.DataDepreciacao_DepMes, DataDepreciacao_DepMes)
listParameters.Add(_DepreciacaoMes.Parameters.Empresa_DepMes, Empresa_DepMes)
listParameters.Add(_DepreciacaoMes.Parameters.NumPat_DepMes, NumPat_DepMes)
listParameters.Add(_DepreciacaoMes.Parameters.NumProc_DepMes, NumProc_DepMes)
listParameters.Add(_DepreciacaoMes.Parameters.Obra_DepMes, Obra_DepMes)
						
' The parameter declaration text produced from the list becomes the start of the statement, and
' the SELECT is appended after it.
Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

' sqlWhere is still empty at this point, so this line ends with "WHERE ". The key condition is
' concatenated on the next two lines.
sql &= "SELECT * FROM [" &  Me.QuerySource & "] WHERE " & sqlWhere

' The base builds the primary-key condition, and it is appended right after the "WHERE " already
' in sql.
sqlWhere = MyBase.GetWherePrimaryKey()
Return MyBase.LoadFromSql(sql & sqlWhere, listParameters, CommandTypeEnum.adCmdText)

End Function

    ''' <summary>
    ''' Gives COM callers the column-name object, created on first call and then reused for every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As _DepreciacaoMes.DepreciacaoMesColumnNames
        If componetColumns Is Nothing Then
            componetColumns = New DepreciacaoMesColumnNames()
        End If
        Return componetColumns
    End Function

''' <summary>
''' Each typed property passes both its MyFields slot and its column name to the base GetField, then
''' converts through the matching base Get or Set helper for the column type.
''' </summary>
Public Overridable Property NumPat_DepMes As Integer
Get
' Reads NumPat_DepMes from the current row as an Integer.
Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_DepMes, ColumnNames.NumPat_DepMes))
End Get
Set(value As Integer)
MyBase.SetInteger(MyBase.GetField(fields.NumPat_DepMes, ColumnNames.NumPat_DepMes), value)
End Set
End Property


''' <summary>
''' Ano_DepMes is a Short, matching the SmallInt parameter declared in Parameters.
''' </summary>
Public Overridable Property Ano_DepMes As Short
Get
Return MyBase.GetShort(MyBase.GetField(fields.Ano_DepMes, ColumnNames.Ano_DepMes))
End Get
Set(value As Short)
MyBase.SetShort(MyBase.GetField(fields.Ano_DepMes, ColumnNames.Ano_DepMes), value)
End Set
End Property


''' <summary>
''' Empresa_DepMes is also a Short, matching its SmallInt parameter, and is one of the seven key
''' columns.
''' </summary>
Public Overridable Property Empresa_DepMes As Short
Get
Return MyBase.GetShort(MyBase.GetField(fields.Empresa_DepMes, ColumnNames.Empresa_DepMes))
End Get
Set(value As Short)
MyBase.SetShort(MyBase.GetField(fields.Empresa_DepMes, ColumnNames.Empresa_DepMes), value)
End Set
End Property


Public Overridable Property NumProc_DepMes As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_DepMes, ColumnNames.NumProc_DepMes))
End Get
Set(value As Integer)
MyBase.SetInteger(MyBase.GetField(fields.NumProc_DepMes, ColumnNames.NumProc_DepMes), value)
End Set
End Property


''' <summary>
''' Obra_DepMes is a string column. Its parameter is declared as VarChar with size 5.
''' </summary>
Public Overridable Property Obra_DepMes As String
Get
Return MyBase.GetString(MyBase.GetField(fields.Obra_DepMes, ColumnNames.Obra_DepMes))
End Get
Set(value As String)
MyBase.SetString(MyBase.GetField(fields.Obra_DepMes, ColumnNames.Obra_DepMes), value)
End Set
End Property


''' <summary>
''' CodIns_DepMes is a string column. Its parameter is declared as VarChar with size 10.
''' </summary>
Public Overridable Property CodIns_DepMes As String
Get
Return MyBase.GetString(MyBase.GetField(fields.CodIns_DepMes, ColumnNames.CodIns_DepMes))
End Get
Set(value As String)
MyBase.SetString(MyBase.GetField(fields.CodIns_DepMes, ColumnNames.CodIns_DepMes), value)
End Set
End Property


''' <summary>
''' DataDepreciacao_DepMes is part of the primary key, so a row's identity depends on the full date
''' and time value stored here.
''' </summary>
Public Overridable Property DataDepreciacao_DepMes As Date
Get
Return MyBase.GetDateTime(MyBase.GetField(fields.DataDepreciacao_DepMes, ColumnNames.DataDepreciacao_DepMes))
End Get
Set(value As Date)
MyBase.SetDateTime(MyBase.GetField(fields.DataDepreciacao_DepMes, ColumnNames.DataDepreciacao_DepMes), value)
End Set
End Property


''' <summary>
''' Valor_DepMes, Taxa_DepMes and ValDiferenca_DepMes are the three non-key Double columns. They are
''' written by insert and update but never used to locate a row.
''' </summary>
Public Overridable Property Valor_DepMes As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.Valor_DepMes, ColumnNames.Valor_DepMes))
End Get
Set(value As Double)
MyBase.SetDouble(MyBase.GetField(fields.Valor_DepMes, ColumnNames.Valor_DepMes), value)
End Set
End Property


Public Overridable Property Taxa_DepMes As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.Taxa_DepMes, ColumnNames.Taxa_DepMes))
End Get
Set(value As Double)
MyBase.SetDouble(MyBase.GetField(fields.Taxa_DepMes, ColumnNames.Taxa_DepMes), value)
End Set
End Property


Public Overridable Property ValDiferenca_DepMes As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.ValDiferenca_DepMes, ColumnNames.ValDiferenca_DepMes))
End Get
Set(value As Double)
MyBase.SetDouble(MyBase.GetField(fields.ValDiferenca_DepMes, ColumnNames.ValDiferenca_DepMes), value)
End Set
End Property


''' <summary>
''' String view of NumPat_DepMes. A null column reads as an empty string instead of being converted,
''' and assigning an empty string sets the column to null rather than parsing it.
''' </summary>
Public Overridable Property s_NumPat_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.NumPat_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_DepMes, ColumnNames.NumPat_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.NumPat_DepMes)
Else
	' A non-empty string is converted by the base SetIntegerAsString and then stored through the
	' typed property. Text that cannot convert is handled by that helper, not here.
	Me.NumPat_DepMes = MyBase.SetIntegerAsString(value)
End If
End Set
End Property


''' <summary>
''' Same null and empty-string mapping as s_NumPat_DepMes, but for the Short column Ano_DepMes.
''' </summary>
Public Overridable Property s_Ano_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.Ano_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetShortAsString(MyBase.GetField(fields.Ano_DepMes, ColumnNames.Ano_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Ano_DepMes)
Else
	' For example, assigning "2023" converts to the Short 2023 and stores it through Ano_DepMes.
	' Assigning "" takes the SetColumnNull branch above.
	Me.Ano_DepMes = MyBase.SetShortAsString(value)
End If
End Set
End Property


Public Overridable Property s_Empresa_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.Empresa_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_DepMes, ColumnNames.Empresa_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Empresa_DepMes)
Else
	Me.Empresa_DepMes = MyBase.SetShortAsString(value)
End If
End Set
End Property


Public Overridable Property s_NumProc_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.NumProc_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_DepMes, ColumnNames.NumProc_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.NumProc_DepMes)
Else
	Me.NumProc_DepMes = MyBase.SetIntegerAsString(value)
End If
End Set
End Property


''' <summary>
''' For string columns the empty string cannot be stored as a value through this property, because
''' assigning "" always writes null instead.
''' </summary>
Public Overridable Property s_Obra_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.Obra_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_DepMes, ColumnNames.Obra_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Obra_DepMes)
Else
	Me.Obra_DepMes = MyBase.SetStringAsString(value)
End If
End Set
End Property


Public Overridable Property s_CodIns_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.CodIns_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_DepMes, ColumnNames.CodIns_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.CodIns_DepMes)
Else
	Me.CodIns_DepMes = MyBase.SetStringAsString(value)
End If
End Set
End Property


''' <summary>
''' The date string is converted by the base SetDateTimeAsString, so the accepted formats are
''' whatever that helper accepts.
''' </summary>
Public Overridable Property s_DataDepreciacao_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.DataDepreciacao_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDepreciacao_DepMes, ColumnNames.DataDepreciacao_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.DataDepreciacao_DepMes)
Else
	Me.DataDepreciacao_DepMes = MyBase.SetDateTimeAsString(value)
End If
End Set
End Property


''' <summary>
''' Same null and empty mapping for the Double column Valor_DepMes. An empty string stores null, not
''' zero.
''' </summary>
Public Overridable Property s_Valor_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.Valor_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_DepMes, ColumnNames.Valor_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Valor_DepMes)
Else
	Me.Valor_DepMes = MyBase.SetDoubleAsString(value)
End If
End Set
End Property


Public Overridable Property s_Taxa_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.Taxa_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Taxa_DepMes, ColumnNames.Taxa_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Taxa_DepMes)
Else
	Me.Taxa_DepMes = MyBase.SetDoubleAsString(value)
End If
End Set
End Property


''' <summary>
''' Last of the string views, following the same rules as s_Valor_DepMes for ValDiferenca_DepMes.
''' </summary>
Public Overridable Property s_ValDiferenca_DepMes As String
Get
If MyBase.IsColumnNull(ColumnNames.ValDiferenca_DepMes) Then
	Return String.Empty
Else
	Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDiferenca_DepMes, ColumnNames.ValDiferenca_DepMes))
End If
End Get
Set(value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.ValDiferenca_DepMes)
Else
	Me.ValDiferenca_DepMes = MyBase.SetDoubleAsString(value)
End If
End Set
End Property


''' <summary>
''' Cria aqui as colunas do banco para query
''' </summary>
    Public ReadOnly Property Where As _DepreciacaoMes.WhereClause
        Get
            ' The clause object is created once per entity and reused. Its column properties
            ' register where parameters with this entity's Query.
            If _whereClause Is Nothing Then
                _whereClause = New _DepreciacaoMes.WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property

''' <summary>
''' Cria aqui as colunas aggregate
''' </summary>
    Public ReadOnly Property Aggregate As _DepreciacaoMes.AggregateClause
        Get
            ' Same lazy single-instance pattern as Where, but for aggregate parameters.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _DepreciacaoMes.AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property
    
''' <summary>
''' Builds a parameterized INSERT covering all ten columns. Each column name comes from its
''' parameter name with "@" removed, paired with a positional "?" placeholder.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
Dim columns As StringBuilder = New StringBuilder()
Dim values As StringBuilder = New StringBuilder()

' Text command, so the positional "?" placeholders are bound in the order the parameters were
' appended.
cmd.CommandType = CommandTypeEnum.adCmdText

' The order CreateParameters appends in decides both the column list and the placeholder order, so
' the two always line up.
CreateParameters(cmd)

' For example, "@NumPat_DepMes" becomes "[NumPat_DepMes]," and adds "?,". With ten parameters this
' gives ten bracketed names and ten placeholders.
For Each objParameter as Parameter In cmd.Parameters
columns.Append("[")
columns.Append(objParameter.Name.Replace("@", ""))
columns.Append("],")

values.Append("?,")
Next

' ToString(0, Length - 1) drops the trailing comma of each list. Both lists always hold ten
' entries here, so they are never empty when trimmed.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

Return cmd

End Function

''' <summary>
''' The UPDATE uses all ten parameters, keys included, and the base GetSQLUpdate turns that
''' collection into the statement text.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

cmd.CommandType = CommandTypeEnum.adCmdText

CreateParameters(cmd)

cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

Return cmd

End Function

''' <summary>
''' The DELETE binds only the seven key parameters, in the same alphabetical order as
''' GetPrimaryKeyFields. The key condition comes from GetWherePrimaryKey, as in LoadByPrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

Dim sbWhere As StringBuilder = New StringBuilder()
Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

cmd.CommandType = CommandTypeEnum.adCmdText

cmd.Parameters.Append(_DepreciacaoMes.Parameters.Ano_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.CodIns_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.DataDepreciacao_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.Empresa_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.NumPat_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.NumProc_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.Obra_DepMes)

' The declaration text built from the command's parameters starts CommandText, and the DELETE is
' appended to it.
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey() 

Return cmd

End Function

''' <summary>
''' Appends all ten parameters in one fixed order shared by insert and update. Reordering these
''' lines changes the generated INSERT column order too.
''' </summary>
Private Sub CreateParameters(cmd As UAUADODB.Command)

cmd.Parameters.Append(_DepreciacaoMes.Parameters.NumPat_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.Ano_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.Empresa_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.NumProc_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.Obra_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.CodIns_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.DataDepreciacao_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.Valor_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.Taxa_DepMes)
cmd.Parameters.Append(_DepreciacaoMes.Parameters.ValDiferenca_DepMes)

End Sub

''' <summary>
''' Names the seven primary-key columns in alphabetical order, the same order used for the key
''' parameters in LoadByPrimaryKey and GetDeleteCommand.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
Return New String() {"Ano_DepMes","CodIns_DepMes","DataDepreciacao_DepMes","Empresa_DepMes","NumPat_DepMes","NumProc_DepMes","Obra_DepMes"}
End Function

''' <summary>
''' Moves the cursor to a zero-based row position by rewinding and stepping forward. Index 0 or any
''' negative value lands on the first row.
''' </summary>
Public Sub Item(Index As Integer)

Dim i As Integer

' An Index at or past RowCount moves the cursor RowCount - 1 times after Rewind,
' which leaves it on the last row. With 5 rows, Index 7 makes 4 moves and ends on
' the last row.
If Index >= Me.RowCount Then

Me.Rewind()

For i = 0 To Me.RowCount - 2
	Me.MoveNext
Next

ElseIf Index <= 0 Then
' Negative and zero indexes both rewind to the first row.
Me.Rewind
ElseIf Index > 0 Then 

' For 0 < Index < RowCount the loop makes Index moves. For example, Index 2 makes 2 moves from the
' first row and lands on the third row.
Me.Rewind()

For i = 0 To Index - 1
	Me.MoveNext
Next

End If

End Sub


''' <summary>
''' The proxy is created once and handed to the base Query through SetJoins on that first access, so
''' all later join lookups go through the same registered list.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy
Get
if me._joins Is Nothing Then
	me._joins = new JoinsProxy()
	MyBase.Query.SetJoins( me._joins )
End If

Return me._joins
End Get
End Property

''' <summary>
''' Runs the not-null checks before AddNew, Insert and Alter. Any exception from them reaches the
''' caller unchanged.
''' </summary>
Private Sub ValidaDados(objDepreciacaoMesInfo As DepreciacaoMesInfo)
Try
ValidaDadosNotNull(objDepreciacaoMesInfo)

Catch ex As Exception

Throw

End Try
End Sub

Private Sub ValidaDELETE(Ano_DepMes As Short, CodIns_DepMes As String, DataDepreciacao_DepMes As Date, Empresa_DepMes As Short, NumPat_DepMes As Integer, NumProc_DepMes As Integer, Obra_DepMes As String)
End Sub

''' <summary>
''' Collects the names of missing required fields into one comma-terminated list and raises a single
''' ExceptionValoresInvalidos carrying that list. For example, with both strings Nothing the list is
''' "Obra_DepMes,CodIns_DepMes,".
''' </summary>
Private Sub ValidaDadosNotNull(objDepreciacaoMesInfo As DepreciacaoMesInfo)

Dim ListaDeCamposRequeridos As String = ""

Try

' Obra_DepMes and CodIns_DepMes count as missing only when Nothing, so an empty string passes this
' check.
If objDepreciacaoMesInfo.Obra_DepMes Is Nothing Then
	ListaDeCamposRequeridos &= "Obra_DepMes,"
End If
					
If objDepreciacaoMesInfo.CodIns_DepMes Is Nothing Then
	ListaDeCamposRequeridos &= "CodIns_DepMes,"
End If

' The date check compares the info's date with a literal written as midnight and reports the field
' when they are equal.
If objDepreciacaoMesInfo.DataDepreciacao_DepMes = "#12:00:00 AM#"  Then
	ListaDeCamposRequeridos &= "DataDepreciacao_DepMes,"
End If

If ListaDeCamposRequeridos <> "" Then
	' The first argument is an empty string, and the second carries the comma-separated names.
	Throw New ExceptionValoresInvalidos("", ListaDeCamposRequeridos)
End If

Catch ex As Exception

Throw

End Try
End Sub

''' <summary>
''' Works as an in-memory upsert. When rows are loaded, FindByPrimaryKey positions on a row with the
''' same key, and a new row is added only when none is found. An existing match is overwritten field
''' by field.
''' </summary>
Public Overloads Sub AddNew(objDepreciacaoMesInfo As DepreciacaoMesInfo) 

Try

ValidaDados(objDepreciacaoMesInfo)

' With no rows loaded there is nothing to search, so a new row is always added.
If Me.RowCount <> 0 Then
	Me.FindByPrimaryKey(objDepreciacaoMesInfo)
	' EOF after the search means no loaded row has this key. Otherwise the cursor stays on the
	' match and the assignments below update it.
	If Me.DefaultView.EOF Then
		MyBase.AddNew()
	End If
Else
	MyBase.AddNew()
End If

' All ten fields are copied into whichever row is current, new or found, including the key fields.
Me.NumPat_DepMes = objDepreciacaoMesInfo.NumPat_DepMes
Me.Ano_DepMes = objDepreciacaoMesInfo.Ano_DepMes
Me.Empresa_DepMes = objDepreciacaoMesInfo.Empresa_DepMes
Me.NumProc_DepMes = objDepreciacaoMesInfo.NumProc_DepMes
Me.Obra_DepMes = objDepreciacaoMesInfo.Obra_DepMes
Me.CodIns_DepMes = objDepreciacaoMesInfo.CodIns_DepMes
Me.DataDepreciacao_DepMes = objDepreciacaoMesInfo.DataDepreciacao_DepMes
Me.Valor_DepMes = objDepreciacaoMesInfo.Valor_DepMes
Me.Taxa_DepMes = objDepreciacaoMesInfo.Taxa_DepMes
Me.ValDiferenca_DepMes = objDepreciacaoMesInfo.ValDiferenca_DepMes

Catch ex As Exception

Throw

End Try

End Sub			

''' <summary>
''' Validates required fields, then hands the info object to the base Insert.
''' </summary>
Public Overloads Sub Insert(objDepreciacaoMesInfo As DepreciacaoMesInfo) 

Try

ValidaDados(objDepreciacaoMesInfo)

	MyBase.Insert(objDepreciacaoMesInfo)

Catch ex As Exception

Throw

End Try

End Sub

    ''' <summary>
    ''' Validates required fields, then hands the info object to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(objDepreciacaoMesInfo As DepreciacaoMesInfo) 

Try

ValidaDados(objDepreciacaoMesInfo)

	MyBase.Alter(objDepreciacaoMesInfo)

Catch ex As Exception

Throw

End Try

    End Sub        

    ''' <summary>
    ''' Builds an info object holding only the seven key values and delegates to the other Delete
    ''' overload. The three Double fields keep their defaults.
    ''' </summary>
    Public Overloads Sub Delete(Ano_DepMes As Short, CodIns_DepMes As String, DataDepreciacao_DepMes As Date, Empresa_DepMes As Short, NumPat_DepMes As Integer, NumProc_DepMes As Integer, Obra_DepMes As String)

Try

ValidaDELETE(Ano_DepMes, CodIns_DepMes, DataDepreciacao_DepMes, Empresa_DepMes, NumPat_DepMes, NumProc_DepMes, Obra_DepMes)

Dim infoDelete As DepreciacaoMesInfo = New DepreciacaoMesInfo()
infoDelete.Ano_DepMes = Ano_DepMes
infoDelete.CodIns_DepMes = CodIns_DepMes
infoDelete.DataDepreciacao_DepMes = DataDepreciacao_DepMes
infoDelete.Empresa_DepMes = Empresa_DepMes
infoDelete.NumPat_DepMes = NumPat_DepMes
infoDelete.NumProc_DepMes = NumProc_DepMes
infoDelete.Obra_DepMes = Obra_DepMes
					
	Delete(infoDelete)

Catch ex As Exception

Throw

End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base, then removes the same row from the loaded set so the in-memory
    ''' rows match the table.
    ''' </summary>
    Public Overloads Sub Delete(objDepreciacaoMesInfo As DepreciacaoMesInfo)

        Dim obj As DepreciacaoMes = New DepreciacaoMes()

Try

ValidaDELETE(objDepreciacaoMesInfo.Ano_DepMes, objDepreciacaoMesInfo.CodIns_DepMes, objDepreciacaoMesInfo.DataDepreciacao_DepMes, objDepreciacaoMesInfo.Empresa_DepMes, objDepreciacaoMesInfo.NumPat_DepMes, objDepreciacaoMesInfo.NumProc_DepMes, objDepreciacaoMesInfo.Obra_DepMes)

' The base delete runs before the local row is touched, so if it throws, the loaded rows are left
' as they were.
MyBase.Delete(objDepreciacaoMesInfo)

If Me.RowCount <> 0 Then

	' Position and filter are saved first because FindByPrimaryKey moves the cursor.
	' RestaurarPosicaoFiltro brings them back once the local row is gone.
	Me.ArmazenarPosicaoEFiltro()
	
	' A fresh info object with only the seven key fields is used for the search.
	Dim _infoTemp As DepreciacaoMesInfo = New DepreciacaoMesInfo()
	
	_infoTemp.Ano_DepMes = objDepreciacaoMesInfo.Ano_DepMes
	_infoTemp.CodIns_DepMes = objDepreciacaoMesInfo.CodIns_DepMes
	_infoTemp.DataDepreciacao_DepMes = objDepreciacaoMesInfo.DataDepreciacao_DepMes
	_infoTemp.Empresa_DepMes = objDepreciacaoMesInfo.Empresa_DepMes
	_infoTemp.NumPat_DepMes = objDepreciacaoMesInfo.NumPat_DepMes
	_infoTemp.NumProc_DepMes = objDepreciacaoMesInfo.NumProc_DepMes
	_infoTemp.Obra_DepMes = objDepreciacaoMesInfo.Obra_DepMes
				
	Me.FindByPrimaryKey(_infoTemp)
	
	' The local row is removed only if the search found it, so deleting a key that was never
	' loaded still succeeds.
	If Me.DefaultView.EOF = False Then
	
		Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
	
		' Accepting the change for the current row only makes the removal final in the local set
		' without touching other pending edits.
		Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
	
	End If

	Me.RestaurarPosicaoFiltro()

End If

Catch ex As Exception

Throw

End Try

    End Sub

''' <summary>
''' Copies all ten columns of the current row into a new DepreciacaoMesInfo, the reverse of what
''' AddNew(info) writes.
''' </summary>
Public Function GetInfoData() As DepreciacaoMesInfo

Dim recordInfo As DepreciacaoMesInfo = New DepreciacaoMesInfo()

        ' With no current row, BOF or EOF is true, and in that case a new info object with
        ' only default field values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            
recordInfo.NumPat_DepMes = Me.NumPat_DepMes
recordInfo.Ano_DepMes = Me.Ano_DepMes
recordInfo.Empresa_DepMes = Me.Empresa_DepMes
recordInfo.NumProc_DepMes = Me.NumProc_DepMes
recordInfo.Obra_DepMes = Me.Obra_DepMes
recordInfo.CodIns_DepMes = Me.CodIns_DepMes
recordInfo.DataDepreciacao_DepMes = Me.DataDepreciacao_DepMes
recordInfo.Valor_DepMes = Me.Valor_DepMes
recordInfo.Taxa_DepMes = Me.Taxa_DepMes
recordInfo.ValDiferenca_DepMes = Me.ValDiferenca_DepMes

End If

Return recordInfo

End Function

''' <summary>
''' Holds one UAUADODB.Field slot per column. Every typed property passes these slots to the base
''' GetField.
''' </summary>
Private fields As MyFields = New MyFields()
''' <summary>
''' Lazily created by Where and reused for the life of the entity.
''' </summary>
Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing
''' <summary>
''' Set on first access to Joins, at the same moment it is handed to Query.SetJoins.
''' </summary>
Private _joins As JoinsProxy = Nothing
''' <summary>
''' Lazily created by ColumnNamesCOM.
''' </summary>
Private componetColumns As DepreciacaoMesColumnNames

''' <summary>
''' Factories for the ADO parameters of every column. Each property calls CriaADODBAParameter on
''' every access, so each read returns the result of a new call.
''' </summary>
<ComVisible(False)> _
Public Class Parameters

Public Shared ReadOnly Property NumPat_DepMes As UAUADODB.Parameter
Get
	' The name carries the "@" prefix. GetInsertCommand and AddJoinCondition strip it to get the
	' bare column name.
	Return UAUADODBUtil.CriaADODBAParameter("@NumPat_DepMes", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property Ano_DepMes As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Ano_DepMes", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property Empresa_DepMes As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Empresa_DepMes", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property NumProc_DepMes As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@NumProc_DepMes", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property Obra_DepMes As UAUADODB.Parameter
Get
	' Size 5 is passed for Obra_DepMes and size 10 for CodIns_DepMes. The integer and date
	' parameters pass size 0.
	Return UAUADODBUtil.CriaADODBAParameter("@Obra_DepMes", SqlDbType.VarChar, 5)
End Get
End Property

Public Shared ReadOnly Property CodIns_DepMes As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodIns_DepMes", SqlDbType.VarChar, 10)
End Get
End Property

Public Shared ReadOnly Property DataDepreciacao_DepMes As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataDepreciacao_DepMes", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property Valor_DepMes As UAUADODB.Parameter
Get
	' The three Double columns pass DataTypeEnum.adDouble with the numbers 18 and 6, unlike the
	' other columns, which pass SqlDbType values.
	Return UAUADODBUtil.CriaADODBAParameter("@Valor_DepMes", DataTypeEnum.adDouble, 18, 6)
End Get
End Property

Public Shared ReadOnly Property Taxa_DepMes As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Taxa_DepMes", DataTypeEnum.adDouble, 18, 6)
End Get
End Property

Public Shared ReadOnly Property ValDiferenca_DepMes As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@ValDiferenca_DepMes", DataTypeEnum.adDouble, 18, 6)
End Get
End Property

End Class

''' <summary>
''' COM-exposed class whose instance properties return the same strings as the ColumnNames
''' constants, for callers that cannot use Const members.
''' </summary>
<ComClass()> _
Public Class DepreciacaoMesColumnNames

Public Sub New()
MyBase.New()
End Sub

Public ReadOnly Property NumPat_DepMes As String
Get
	Return "NumPat_DepMes"
End Get
End Property

Public ReadOnly Property Ano_DepMes As String
Get
	Return "Ano_DepMes"
End Get
End Property

Public ReadOnly Property Empresa_DepMes As String
Get
	Return "Empresa_DepMes"
End Get
End Property

Public ReadOnly Property NumProc_DepMes As String
Get
	Return "NumProc_DepMes"
End Get
End Property

Public ReadOnly Property Obra_DepMes As String
Get
	Return "Obra_DepMes"
End Get
End Property

Public ReadOnly Property CodIns_DepMes As String
Get
	Return "CodIns_DepMes"
End Get
End Property

Public ReadOnly Property DataDepreciacao_DepMes As String
Get
	Return "DataDepreciacao_DepMes"
End Get
End Property

Public ReadOnly Property Valor_DepMes As String
Get
	Return "Valor_DepMes"
End Get
End Property

Public ReadOnly Property Taxa_DepMes As String
Get
	Return "Taxa_DepMes"
End Get
End Property

Public ReadOnly Property ValDiferenca_DepMes As String
Get
	Return "ValDiferenca_DepMes"
End Get
End Property

End Class

''' <summary>
''' Column-name constants used by the typed properties, the tear-off helpers and the join
''' conditions. Each matches its parameter name without "@".
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
Public Const NumPat_DepMes As String = "NumPat_DepMes"
Public Const Ano_DepMes As String = "Ano_DepMes"
Public Const Empresa_DepMes As String = "Empresa_DepMes"
Public Const NumProc_DepMes As String = "NumProc_DepMes"
Public Const Obra_DepMes As String = "Obra_DepMes"
Public Const CodIns_DepMes As String = "CodIns_DepMes"
Public Const DataDepreciacao_DepMes As String = "DataDepreciacao_DepMes"
Public Const Valor_DepMes As String = "Valor_DepMes"
Public Const Taxa_DepMes As String = "Taxa_DepMes"
Public Const ValDiferenca_DepMes As String = "ValDiferenca_DepMes"
End Class

''' <summary>
''' Plain holder of one Field reference per column. This class only stores and returns them and
''' never fills them itself.
''' </summary>
Private Class MyFields

Private _NumPat_DepMes As UAUADODB.Field
Private _Ano_DepMes As UAUADODB.Field
Private _Empresa_DepMes As UAUADODB.Field
Private _NumProc_DepMes As UAUADODB.Field
Private _Obra_DepMes As UAUADODB.Field
Private _CodIns_DepMes As UAUADODB.Field
Private _DataDepreciacao_DepMes As UAUADODB.Field
Private _Valor_DepMes As UAUADODB.Field
Private _Taxa_DepMes As UAUADODB.Field
Private _ValDiferenca_DepMes As UAUADODB.Field

Public Property NumPat_DepMes As UAUADODB.Field
Get
	Return _NumPat_DepMes
End Get
Set(value As UAUADODB.Field)
	_NumPat_DepMes = value
End Set
End Property

Public Property Ano_DepMes As UAUADODB.Field
Get
	Return _Ano_DepMes
End Get
Set(value As UAUADODB.Field)
	_Ano_DepMes = value
End Set
End Property

Public Property Empresa_DepMes As UAUADODB.Field
Get
	Return _Empresa_DepMes
End Get
Set(value As UAUADODB.Field)
	_Empresa_DepMes = value
End Set
End Property

Public Property NumProc_DepMes As UAUADODB.Field
Get
	Return _NumProc_DepMes
End Get
Set(value As UAUADODB.Field)
	_NumProc_DepMes = value
End Set
End Property

Public Property Obra_DepMes As UAUADODB.Field
Get
	Return _Obra_DepMes
End Get
Set(value As UAUADODB.Field)
	_Obra_DepMes = value
End Set
End Property

Public Property CodIns_DepMes As UAUADODB.Field
Get
	Return _CodIns_DepMes
End Get
Set(value As UAUADODB.Field)
	_CodIns_DepMes = value
End Set
End Property

Public Property DataDepreciacao_DepMes As UAUADODB.Field
Get
	Return _DataDepreciacao_DepMes
End Get
Set(value As UAUADODB.Field)
	_DataDepreciacao_DepMes = value
End Set
End Property

Public Property Valor_DepMes As UAUADODB.Field
Get
	Return _Valor_DepMes
End Get
Set(value As UAUADODB.Field)
	_Valor_DepMes = value
End Set
End Property

Public Property Taxa_DepMes As UAUADODB.Field
Get
	Return _Taxa_DepMes
End Get
Set(value As UAUADODB.Field)
	_Taxa_DepMes = value
End Set
End Property

Public Property ValDiferenca_DepMes As UAUADODB.Field
Get
	Return _ValDiferenca_DepMes
End Get
Set(value As UAUADODB.Field)
	_ValDiferenca_DepMes = value
End Set
End Property

End Class

''' <summary>
''' Builds equality filters for queries. Each column property returns a cached where parameter, so
''' repeated reads of Where.X give the same condition instead of adding another.
''' </summary>
<ComVisible(False)> _
Public Class WhereClause

Private _NumPat_DepMes_W As WhereParameter = Nothing
Private _Ano_DepMes_W As WhereParameter = Nothing
Private _Empresa_DepMes_W As WhereParameter = Nothing
Private _NumProc_DepMes_W As WhereParameter = Nothing
Private _Obra_DepMes_W As WhereParameter = Nothing
Private _CodIns_DepMes_W As WhereParameter = Nothing
Private _DataDepreciacao_DepMes_W As WhereParameter = Nothing
Private _Valor_DepMes_W As WhereParameter = Nothing
Private _Taxa_DepMes_W As WhereParameter = Nothing
Private _ValDiferenca_DepMes_W As WhereParameter = Nothing
Private _entity As BusinessEntity
''' <summary>
''' Created once per clause by the TearOff property.
''' </summary>
Private _tearOff As TearOffWhereParameter

''' <summary>
''' The entity supplies both the Query that conditions are registered with and the QuerySource table
''' name.
''' </summary>
Public Sub New(entity As BusinessEntity)
Me._entity = entity
End Sub

''' <summary>
''' Use TearOff directly to add a second condition on the same column, for example two conditions on
''' Valor_DepMes for a range. Each TearOff read registers a new parameter.
''' </summary>
Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = New TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

Public ReadOnly Property NumPat_DepMes As WhereParameter
Get
	' The first access registers a condition through TearOff and caches it. Later accesses return
	' the cached one without registering again.
	If _NumPat_DepMes_W Is Nothing Then
		_NumPat_DepMes_W = TearOff.NumPat_DepMes
	End If
	Return _NumPat_DepMes_W
End Get
End Property

Public ReadOnly Property Ano_DepMes As WhereParameter
Get
	If _Ano_DepMes_W Is Nothing Then
		_Ano_DepMes_W = TearOff.Ano_DepMes
	End If
	Return _Ano_DepMes_W
End Get
End Property

Public ReadOnly Property Empresa_DepMes As WhereParameter
Get
	If _Empresa_DepMes_W Is Nothing Then
		_Empresa_DepMes_W = TearOff.Empresa_DepMes
	End If
	Return _Empresa_DepMes_W
End Get
End Property

Public ReadOnly Property NumProc_DepMes As WhereParameter
Get
	If _NumProc_DepMes_W Is Nothing Then
		_NumProc_DepMes_W = TearOff.NumProc_DepMes
	End If
	Return _NumProc_DepMes_W
End Get
End Property

Public ReadOnly Property Obra_DepMes As WhereParameter
Get
	If _Obra_DepMes_W Is Nothing Then
		_Obra_DepMes_W = TearOff.Obra_DepMes
	End If
	Return _Obra_DepMes_W
End Get
End Property

Public ReadOnly Property CodIns_DepMes As WhereParameter
Get
	If _CodIns_DepMes_W Is Nothing Then
		_CodIns_DepMes_W = TearOff.CodIns_DepMes
	End If
	Return _CodIns_DepMes_W
End Get
End Property

Public ReadOnly Property DataDepreciacao_DepMes As WhereParameter
Get
	If _DataDepreciacao_DepMes_W Is Nothing Then
		_DataDepreciacao_DepMes_W = TearOff.DataDepreciacao_DepMes
	End If
	Return _DataDepreciacao_DepMes_W
End Get
End Property

Public ReadOnly Property Valor_DepMes As WhereParameter
Get
	If _Valor_DepMes_W Is Nothing Then
		_Valor_DepMes_W = TearOff.Valor_DepMes
	End If
	Return _Valor_DepMes_W
End Get
End Property

Public ReadOnly Property Taxa_DepMes As WhereParameter
Get
	If _Taxa_DepMes_W Is Nothing Then
		_Taxa_DepMes_W = TearOff.Taxa_DepMes
	End If
	Return _Taxa_DepMes_W
End Get
End Property

Public ReadOnly Property ValDiferenca_DepMes As WhereParameter
Get
	If _ValDiferenca_DepMes_W Is Nothing Then
		_ValDiferenca_DepMes_W = TearOff.ValDiferenca_DepMes
	End If
	Return _ValDiferenca_DepMes_W
End Get
End Property

''' <summary>
''' Clears the cached parameters and flushes them from the Query together. Flushing alone would
''' leave cached objects that later reads return without re-registering, and clearing alone would
''' leave stale conditions in the query.
''' </summary>
Public Sub WhereClauseReset()
_NumPat_DepMes_W = Nothing
_Ano_DepMes_W = Nothing
_Empresa_DepMes_W = Nothing
_NumProc_DepMes_W = Nothing
_Obra_DepMes_W = Nothing
_CodIns_DepMes_W = Nothing
_DataDepreciacao_DepMes_W = Nothing
_Valor_DepMes_W = Nothing
_Taxa_DepMes_W = Nothing
_ValDiferenca_DepMes_W = Nothing

Me._entity.Query.FlushWhereParameters()
End Sub

''' <summary>
''' Creates a new equality where parameter on every property read and registers it with the entity's
''' Query under its QuerySource.
''' </summary>
<ComVisible(False)> _
Public Class TearOffWhereParameter

Private _clause As WhereClause

Public Sub New(clause As WhereClause)
	Me._clause = clause
End Sub

Public ReadOnly Property NumPat_DepMes As WhereParameter
	Get
		' Operand.Equal is the starting operand. The returned object is what callers use to set
		' the value or change the operand.
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumPat_DepMes, _DepreciacaoMes.Parameters.NumPat_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property Ano_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ano_DepMes, _DepreciacaoMes.Parameters.Ano_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property Empresa_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_DepMes, _DepreciacaoMes.Parameters.Empresa_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property NumProc_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProc_DepMes, _DepreciacaoMes.Parameters.NumProc_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property Obra_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_DepMes, _DepreciacaoMes.Parameters.Obra_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property CodIns_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodIns_DepMes, _DepreciacaoMes.Parameters.CodIns_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property DataDepreciacao_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataDepreciacao_DepMes, _DepreciacaoMes.Parameters.DataDepreciacao_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property Valor_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Valor_DepMes, _DepreciacaoMes.Parameters.Valor_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property Taxa_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Taxa_DepMes, _DepreciacaoMes.Parameters.Taxa_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

Public ReadOnly Property ValDiferenca_DepMes As WhereParameter
	Get
		Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValDiferenca_DepMes, _DepreciacaoMes.Parameters.ValDiferenca_DepMes, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
		Return whereParam
	End Get
End Property

End Class

End Class

''' <summary>
''' Aggregate counterpart of WhereClause, with the same caching through TearOff and the same reset
''' rule.
''' </summary>
<ComVisible(False)> _
Public Class AggregateClause

Private _NumPat_DepMes_W As AggregateParameter = Nothing
Private _Ano_DepMes_W As AggregateParameter = Nothing
Private _Empresa_DepMes_W As AggregateParameter = Nothing
Private _NumProc_DepMes_W As AggregateParameter = Nothing
Private _Obra_DepMes_W As AggregateParameter = Nothing
Private _CodIns_DepMes_W As AggregateParameter = Nothing
Private _DataDepreciacao_DepMes_W As AggregateParameter = Nothing
Private _Valor_DepMes_W As AggregateParameter = Nothing
Private _Taxa_DepMes_W As AggregateParameter = Nothing
Private _ValDiferenca_DepMes_W As AggregateParameter = Nothing
Private _entity As BusinessEntity
''' <summary>
''' Created once per clause by the TearOff property.
''' </summary>
Private _tearOff As TearOffAggregateParameter

Public Sub New(entity As BusinessEntity)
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

Public ReadOnly Property NumPat_DepMes As AggregateParameter
Get
	' The first access registers an aggregate parameter and caches it, so later accesses do not
	' add duplicates.
	If _NumPat_DepMes_W Is Nothing Then
		_NumPat_DepMes_W = TearOff.NumPat_DepMes
	End If
	Return _NumPat_DepMes_W
End Get
End Property

Public ReadOnly Property Ano_DepMes As AggregateParameter
Get
	If _Ano_DepMes_W Is Nothing Then
		_Ano_DepMes_W = TearOff.Ano_DepMes
	End If
	Return _Ano_DepMes_W
End Get
End Property

Public ReadOnly Property Empresa_DepMes As AggregateParameter
Get
	If _Empresa_DepMes_W Is Nothing Then
		_Empresa_DepMes_W = TearOff.Empresa_DepMes
	End If
	Return _Empresa_DepMes_W
End Get
End Property

Public ReadOnly Property NumProc_DepMes As AggregateParameter
Get
	If _NumProc_DepMes_W Is Nothing Then
		_NumProc_DepMes_W = TearOff.NumProc_DepMes
	End If
	Return _NumProc_DepMes_W
End Get
End Property

Public ReadOnly Property Obra_DepMes As AggregateParameter
Get
	If _Obra_DepMes_W Is Nothing Then
		_Obra_DepMes_W = TearOff.Obra_DepMes
	End If
	Return _Obra_DepMes_W
End Get
End Property

Public ReadOnly Property CodIns_DepMes As AggregateParameter
Get
	If _CodIns_DepMes_W Is Nothing Then
		_CodIns_DepMes_W = TearOff.CodIns_DepMes
	End If
	Return _CodIns_DepMes_W
End Get
End Property

Public ReadOnly Property DataDepreciacao_DepMes As AggregateParameter
Get
	If _DataDepreciacao_DepMes_W Is Nothing Then
		_DataDepreciacao_DepMes_W = TearOff.DataDepreciacao_DepMes
	End If
	Return _DataDepreciacao_DepMes_W
End Get
End Property

Public ReadOnly Property Valor_DepMes As AggregateParameter
Get
	If _Valor_DepMes_W Is Nothing Then
		_Valor_DepMes_W = TearOff.Valor_DepMes
	End If
	Return _Valor_DepMes_W
End Get
End Property

Public ReadOnly Property Taxa_DepMes As AggregateParameter
Get
	If _Taxa_DepMes_W Is Nothing Then
		_Taxa_DepMes_W = TearOff.Taxa_DepMes
	End If
	Return _Taxa_DepMes_W
End Get
End Property

Public ReadOnly Property ValDiferenca_DepMes As AggregateParameter
Get
	If _ValDiferenca_DepMes_W Is Nothing Then
		_ValDiferenca_DepMes_W = TearOff.ValDiferenca_DepMes
	End If
	Return _ValDiferenca_DepMes_W
End Get
End Property

''' <summary>
''' Clears the cached aggregate parameters together with the base Query's aggregate list, for the
''' same reason as WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()
_NumPat_DepMes_W = Nothing
_Ano_DepMes_W = Nothing
_Empresa_DepMes_W = Nothing
_NumProc_DepMes_W = Nothing
_Obra_DepMes_W = Nothing
_CodIns_DepMes_W = Nothing
_DataDepreciacao_DepMes_W = Nothing
_Valor_DepMes_W = Nothing
_Taxa_DepMes_W = Nothing
_ValDiferenca_DepMes_W = Nothing

Me._entity.Query.FlushAggregateParameters()
End Sub

''' <summary>
''' Creates and registers a new aggregate parameter on every property read. Unlike the where
''' tear-off, no QuerySource is passed.
''' </summary>
<ComVisible(False)> _
Public Class TearOffAggregateParameter

Private _clause As AggregateClause

Public Sub New(clause As AggregateClause)
	Me._clause = clause
End Sub

Public ReadOnly Property NumPat_DepMes As AggregateParameter
	Get
		' Pairs the column name with a fresh parameter from Parameters. Only the Query's aggregate
		' list keeps it after this getter returns.
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_DepMes, _DepreciacaoMes.Parameters.NumPat_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property Ano_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Ano_DepMes, _DepreciacaoMes.Parameters.Ano_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property Empresa_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_DepMes, _DepreciacaoMes.Parameters.Empresa_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property NumProc_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_DepMes, _DepreciacaoMes.Parameters.NumProc_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property Obra_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_DepMes, _DepreciacaoMes.Parameters.Obra_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property CodIns_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_DepMes, _DepreciacaoMes.Parameters.CodIns_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property DataDepreciacao_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataDepreciacao_DepMes, _DepreciacaoMes.Parameters.DataDepreciacao_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property Valor_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Valor_DepMes, _DepreciacaoMes.Parameters.Valor_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property Taxa_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Taxa_DepMes, _DepreciacaoMes.Parameters.Taxa_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

Public ReadOnly Property ValDiferenca_DepMes As AggregateParameter
	Get
		Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValDiferenca_DepMes, _DepreciacaoMes.Parameters.ValDiferenca_DepMes)
		Me._clause._entity.Query.AddAggregateParameter(aggParam)
		Return aggParam
	End Get
End Property

End Class

End Class

''' <summary>
''' Wraps one JoinParameter and exposes join conditions per column. The conditions live in that
''' JoinParameter's JoinConditions dictionary, keyed by column name.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause

Private _NumPat_DepMes_J As JoinCondition = Nothing
Private _Ano_DepMes_J As JoinCondition = Nothing
Private _Empresa_DepMes_J As JoinCondition = Nothing
Private _NumProc_DepMes_J As JoinCondition = Nothing
Private _Obra_DepMes_J As JoinCondition = Nothing
Private _CodIns_DepMes_J As JoinCondition = Nothing
Private _DataDepreciacao_DepMes_J As JoinCondition = Nothing
Private _Valor_DepMes_J As JoinCondition = Nothing
Private _Taxa_DepMes_J As JoinCondition = Nothing
Private _ValDiferenca_DepMes_J As JoinCondition = Nothing
Private _joinparameter As JoinParameter
Private _tearOff As TearOffJoinParameter

Public Sub New(JParameter As JoinParameter)
Me._joinparameter = JParameter
End Sub

Public ReadOnly Property TearOff As TearOffJoinParameter
Get
	If _tearOff Is Nothing Then
		' The tear-off is given the shared JoinParameter rather than this wrapper, so conditions
		' it creates survive even when a new JoinClause is made for the same alias.
		_tearOff = New TearOffJoinParameter(Me._joinparameter)
	End If

	Return _tearOff
End Get
End Property

''' <summary>
''' Adds a column of the joined table to the result columns by delegating to the JoinParameter.
''' </summary>
Public Sub AddResultColumn(ColumnName As String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Empties the dictionary and every cached condition together, so no cached property can return a
''' condition that is no longer in the dictionary.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._NumPat_DepMes_J = Nothing
Me._Ano_DepMes_J = Nothing
Me._Empresa_DepMes_J = Nothing
Me._NumProc_DepMes_J = Nothing
Me._Obra_DepMes_J = Nothing
Me._CodIns_DepMes_J = Nothing
Me._DataDepreciacao_DepMes_J = Nothing
Me._Valor_DepMes_J = Nothing
Me._Taxa_DepMes_J = Nothing
Me._ValDiferenca_DepMes_J = Nothing
End Sub

Public Function AddJoinCondition(FromJoinClause As _DepreciacaoMes.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
Dim joinCond As JoinCondition
Dim joinColumnName As String

If FromJoinClause Is Nothing Then
	joinColumnName = ColumnParameter.Name.Replace("@", "")
Else
	joinColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

' When the key already exists, the existing condition is returned as it is, and the Operand
' argument is not applied to it.
If Me._joinparameter.JoinConditions.ContainsKey(joinColumnName) Then
	joinCond = Me._joinparameter.JoinConditions(joinColumnName)
Else
	' New conditions start with an empty string and False for their third and fifth arguments, and
	' the join parameter stores them under joinColumnName.
	joinCond = New JoinCondition(joinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
	Me._joinparameter.AddJoinCondition(joinCond)
End If

Return joinCond
End Function

Public ReadOnly Property NumPat_DepMes As JoinCondition
Get
	' Cached per JoinClause instance. The JoinsProxy indexer builds a new JoinClause on each
	' lookup, so this cache lasts only as long as the caller keeps that instance.
	If _NumPat_DepMes_J Is Nothing Then
		_NumPat_DepMes_J = TearOff.NumPat_DepMes
	End If
	Return _NumPat_DepMes_J
End Get
End Property

Public ReadOnly Property Ano_DepMes As JoinCondition
Get
	If _Ano_DepMes_J Is Nothing Then
		_Ano_DepMes_J = TearOff.Ano_DepMes
	End If
	Return _Ano_DepMes_J
End Get
End Property

Public ReadOnly Property Empresa_DepMes As JoinCondition
Get
	If _Empresa_DepMes_J Is Nothing Then
		_Empresa_DepMes_J = TearOff.Empresa_DepMes
	End If
	Return _Empresa_DepMes_J
End Get
End Property

Public ReadOnly Property NumProc_DepMes As JoinCondition
Get
	If _NumProc_DepMes_J Is Nothing Then
		_NumProc_DepMes_J = TearOff.NumProc_DepMes
	End If
	Return _NumProc_DepMes_J
End Get
End Property

Public ReadOnly Property Obra_DepMes As JoinCondition
Get
	If _Obra_DepMes_J Is Nothing Then
		_Obra_DepMes_J = TearOff.Obra_DepMes
	End If
	Return _Obra_DepMes_J
End Get
End Property

Public ReadOnly Property CodIns_DepMes As JoinCondition
Get
	If _CodIns_DepMes_J Is Nothing Then
		_CodIns_DepMes_J = TearOff.CodIns_DepMes
	End If
	Return _CodIns_DepMes_J
End Get
End Property

Public ReadOnly Property DataDepreciacao_DepMes As JoinCondition
Get
	If _DataDepreciacao_DepMes_J Is Nothing Then
		_DataDepreciacao_DepMes_J = TearOff.DataDepreciacao_DepMes
	End If
	Return _DataDepreciacao_DepMes_J
End Get
End Property

Public ReadOnly Property Valor_DepMes As JoinCondition
Get
	If _Valor_DepMes_J Is Nothing Then
		_Valor_DepMes_J = TearOff.Valor_DepMes
	End If
	Return _Valor_DepMes_J
End Get
End Property

Public ReadOnly Property Taxa_DepMes As JoinCondition
Get
	If _Taxa_DepMes_J Is Nothing Then
		_Taxa_DepMes_J = TearOff.Taxa_DepMes
	End If
	Return _Taxa_DepMes_J
End Get
End Property

Public ReadOnly Property ValDiferenca_DepMes As JoinCondition
Get
	If _ValDiferenca_DepMes_J Is Nothing Then
		_ValDiferenca_DepMes_J = TearOff.ValDiferenca_DepMes
	End If
	Return _ValDiferenca_DepMes_J
End Get
End Property

''' <summary>
''' Returns the condition already stored for a column, or creates one tied to "DepreciacaoMes" and
''' stores it. Repeated reads therefore return the same condition.
''' </summary>
<ComVisible(False)> _
Public Class TearOffJoinParameter

Private _clause As JoinParameter

Public Sub New(clause As JoinParameter)
	Me._clause = clause
End Sub

Public ReadOnly Property NumPat_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		' The key is the bare column name, so it matches conditions added through AddJoinCondition
		' without a FromJoinClause for the same column.
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.NumPat_DepMes)
		Else
			' The last argument names DepreciacaoMes for the condition. Operand.Equal is its
			' starting operand.
			joinCond = New JoinCondition(ColumnNames.NumPat_DepMes, _DepreciacaoMes.Parameters.NumPat_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property Ano_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.Ano_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.Ano_DepMes, _DepreciacaoMes.Parameters.Ano_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property Empresa_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.Empresa_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.Empresa_DepMes, _DepreciacaoMes.Parameters.Empresa_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property NumProc_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.NumProc_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.NumProc_DepMes, _DepreciacaoMes.Parameters.NumProc_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property Obra_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.Obra_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.Obra_DepMes, _DepreciacaoMes.Parameters.Obra_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property CodIns_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.CodIns_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.CodIns_DepMes, _DepreciacaoMes.Parameters.CodIns_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property DataDepreciacao_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataDepreciacao_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.DataDepreciacao_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.DataDepreciacao_DepMes, _DepreciacaoMes.Parameters.DataDepreciacao_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property Valor_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.Valor_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.Valor_DepMes, _DepreciacaoMes.Parameters.Valor_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property Taxa_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Taxa_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.Taxa_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.Taxa_DepMes, _DepreciacaoMes.Parameters.Taxa_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

Public ReadOnly Property ValDiferenca_DepMes As JoinCondition
	Get
		Dim joinCond As JoinCondition
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDiferenca_DepMes) Then
			joinCond = Me._clause.JoinConditions(ColumnNames.ValDiferenca_DepMes)
		Else
			joinCond = New JoinCondition(ColumnNames.ValDiferenca_DepMes, _DepreciacaoMes.Parameters.ValDiferenca_DepMes, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoMes")
			Me._clause.AddJoinCondition(joinCond)
		End If
		Return joinCond
	End Get
End Property

End Class

End Class

''' <summary>
''' Join list registered with the base Query. Its indexer wraps an existing JoinParameter in a typed
''' JoinClause by alias.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
Inherits ListJoinsParameter

''' <summary>
''' Shadows the base indexer to return a JoinClause. It returns Nothing for an unknown alias, so
''' callers must check before use.
''' </summary>
Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As _DepreciacaoMes.JoinClause
Get
	If MyBase.Contains(JoinedAlias) Then
		' A new wrapper is built on each lookup, but it wraps the same stored JoinParameter, so
		' conditions added through one wrapper can be seen through the next.
		Return New _DepreciacaoMes.JoinClause(MyBase.Item(JoinedAlias))
	Else
		Return Nothing
	End If
End Get
End Property

End Class

End Class
