' Base entity for the PlanRecProd table. It loads rows, exposes each of its thirteen columns as
' typed and string properties, and builds the INSERT, UPDATE and DELETE commands the base
' SqlClientEntity runs. Ten columns form the primary key. The signatures of LoadByPrimaryKey,
' Delete and ValidaDELETE take them in the alphabetical order GetPrimaryKeyFields returns, while
' the parameter lists append them in a fixed order starting Empresa_pr, Obra_pr, Mes_pr. The
' nested WhereClause and AggregateClause register parameters on the base Query and cache one per
' column until their reset methods run; JoinClause edits a JoinParameter reached through Joins.
' The PlanRecProdInfo-based methods check required fields, write through the base, and keep the
' loaded rows in step.
#Region "Imports"
Option Strict On
Imports Talledex.UAU.DAL.GlobalParameters
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.AggregateParameter
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.metaData
Imports UAUADODB
Imports UAUADODB.DataTypeEnum
Imports UAUADODB.CommandTypeEnum
Imports UAUADODB.AffectEnum
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.SqlClient

#End Region

''' <summary>
''' Cannot be created directly. Every SQL text built below, and every where parameter, reads
''' QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _PlanRecProd : Inherits SqlClientEntity
Public Sub New() 
' QuerySource is the table name spliced into the SELECT, INSERT and DELETE texts and passed with
' each where parameter; the join tear-off properties repeat the same name as a literal.
Me.QuerySource = "PlanRecProd"
End Sub

''' <summary>
''' Unlike the overload that takes a PlanRecProdInfo, this one runs no validation and no key lookup;
''' it only defers to the base.
''' </summary>
Public Overrides Sub AddNew()
MyBase.AddNew()
End Sub

''' <summary>
''' Loads every row with no filter; the Boolean is whatever LoadFromSql returns.
''' </summary>
Public Function LoadAll() As Boolean

' Nothing is passed as the list because the SELECT text built below contains no parameter markers.
Dim paramList As ListDictionary = Nothing

' The table name goes in without square brackets here, unlike the text in LoadByPrimaryKey and the
' command builders.
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
End Function


''' <summary>
''' Arguments come in alphabetical column order, the order of GetPrimaryKeyFields, Delete and
''' ValidaDELETE, not the order they go into paramList below. Callers passing them positionally must
''' follow the signature, with Contrato_pr first and Venda_pr last.
''' </summary>
Public Overridable Function LoadByPrimaryKey( ByVal Contrato_pr As Integer, ByVal DtVen_Pr As DateTime, ByVal Empresa_pr As Short, ByVal Mes_pr As DateTime, ByVal Obra_pr As String, ByVal Parcela_pr As Short, ByVal Plano_pr As String, ByVal Prod_pr As Integer, ByVal TipoParc_Pr As String, ByVal Venda_pr As Integer) As Boolean

' Keys are the Parameter objects from the Parameters class and values are the arguments; the same
' list feeds CriaDeclaracaoParametros and then LoadFromSql.
Dim paramList As ListDictionary = New ListDictionary()
Dim fieldWherePrimaryKey As String = ""
' This insertion order matches the ten key appends in GetDeleteCommand, so both builders give
' CriaDeclaracaoParametros the same sequence.
paramList.Add(_PlanRecProd.Parameters.Empresa_pr, Empresa_pr)
paramList.Add(_PlanRecProd.Parameters.Obra_pr,Obra_pr)
paramList.Add(_PlanRecProd.Parameters.Mes_pr,Mes_pr)
paramList.Add(_PlanRecProd.Parameters.Prod_pr,Prod_pr)
paramList.Add(_PlanRecProd.Parameters.Contrato_pr,Contrato_pr)
paramList.Add(_PlanRecProd.Parameters.Venda_pr,Venda_pr)
paramList.Add(_PlanRecProd.Parameters.DtVen_Pr,DtVen_Pr)
paramList.Add(_PlanRecProd.Parameters.Plano_pr,Plano_pr)
paramList.Add(_PlanRecProd.Parameters.TipoParc_Pr,TipoParc_Pr)
paramList.Add(_PlanRecProd.Parameters.Parcela_pr,Parcela_pr)
Dim StrSql As String
' The text built from the parameter list starts the batch, and the SELECT is appended after it.
StrSql = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)

' fieldWherePrimaryKey is still the empty string here, so this line ends with " WHERE " and the
' key condition is added only on the return line. Moving the assignment above this line would put
' the condition into the text twice.
StrSql += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + fieldWherePrimaryKey
' GetWherePrimaryKey comes from the base; reading it after the SELECT is built means its text is
' appended exactly once.
fieldWherePrimaryKey = Me.GetWherePrimaryKey
Return MyBase.LoadFromSql(StrSql + fieldWherePrimaryKey, paramList, CommandTypeEnum.adCmdText)

End Function

''' <summary>
''' Created on the first ColumnNamesCOM call, then reused for the life of this entity.
''' </summary>
Dim mPlanRecProdColumnNames As PlanRecProdColumnNames
''' <summary>
''' ColumnNames is marked ComVisible(false) and holds constants. This returns the ComClass wrapper,
''' whose properties hand back the same strings.
''' </summary>
Public Function ColumnNamesCOM() As PlanRecProdColumnNames
If mPlanRecProdColumnNames Is Nothing Then mPlanRecProdColumnNames = New PlanRecProdColumnNames
Return mPlanRecProdColumnNames
End Function

''' <summary>
''' Each typed property passes both its Field slot from fields and its column name to GetField, then
''' reads or writes through the matching typed base helper. The thirteen properties differ only in
''' column and type.
''' </summary>
Public Overridable Property Empresa_pr() As Short
Get
Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_pr, ColumnNames.Empresa_pr))
End Get
Set(ByVal Value As Short)
MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_pr, ColumnNames.Empresa_pr), Value)
End Set
End Property

''' <summary>
''' String key column. Its parameter is VarChar with 5 as the third argument; Plano_pr and
''' TipoParc_Pr follow the same shape with 6 and 3.
''' </summary>
Public Overridable Property Obra_pr() As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_pr, ColumnNames.Obra_pr))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Obra_pr, ColumnNames.Obra_pr), Value)
End Set
End Property

''' <summary>
''' DateTime key column. A DateTime can never be Nothing, so ValidaDadosNotNull compares Mes_pr with
''' a fixed date value instead of testing it by reference.
''' </summary>
Public Overridable Property Mes_pr() As DateTime
Get
Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Mes_pr, ColumnNames.Mes_pr))
End Get
Set(ByVal Value As DateTime)
MyBase.SetDateTime(MyBase.GetField(Me.fields.Mes_pr, ColumnNames.Mes_pr), Value)
End Set
End Property

''' <summary>
''' Integer key column. No validation checks it, so 0 is accepted as a key value; the same holds for
''' Contrato_pr, Venda_pr, Empresa_pr and Parcela_pr.
''' </summary>
Public Overridable Property Prod_pr() As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_pr, ColumnNames.Prod_pr))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_pr, ColumnNames.Prod_pr), Value)
End Set
End Property

Public Overridable Property Contrato_pr() As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_pr, ColumnNames.Contrato_pr))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_pr, ColumnNames.Contrato_pr), Value)
End Set
End Property

Public Overridable Property Venda_pr() As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.Venda_pr, ColumnNames.Venda_pr))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.Venda_pr, ColumnNames.Venda_pr), Value)
End Set
End Property

''' <summary>
''' Second DateTime key column, checked in ValidaDadosNotNull the same way as Mes_pr.
''' </summary>
Public Overridable Property DtVen_Pr() As DateTime
Get
Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtVen_Pr, ColumnNames.DtVen_Pr))
End Get
Set(ByVal Value As DateTime)
MyBase.SetDateTime(MyBase.GetField(Me.fields.DtVen_Pr, ColumnNames.DtVen_Pr), Value)
End Set
End Property

Public Overridable Property Plano_pr() As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Plano_pr, ColumnNames.Plano_pr))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Plano_pr, ColumnNames.Plano_pr), Value)
End Set
End Property

Public Overridable Property TipoParc_Pr() As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.TipoParc_Pr, ColumnNames.TipoParc_Pr))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.TipoParc_Pr, ColumnNames.TipoParc_Pr), Value)
End Set
End Property

''' <summary>
''' Short key column, the last of the ten keys in the append order of CreateParameters and
''' GetDeleteCommand.
''' </summary>
Public Overridable Property Parcela_pr() As Short
Get
Return MyBase.GetShort(MyBase.GetField(Me.fields.Parcela_pr, ColumnNames.Parcela_pr))
End Get
Set(ByVal Value As Short)
MyBase.SetShort(MyBase.GetField(Me.fields.Parcela_pr, ColumnNames.Parcela_pr), Value)
End Set
End Property

''' <summary>
''' First of the three non-key columns. AddNew and GetInfoData test it for null before copying it,
''' which they never do for the ten keys.
''' </summary>
Public Overridable Property Data_Pr() As DateTime
Get
Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_Pr, ColumnNames.Data_Pr))
End Get
Set(ByVal Value As DateTime)
MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_Pr, ColumnNames.Data_Pr), Value)
End Set
End Property

''' <summary>
''' Double on this side, while its parameter uses DataTypeEnum.adDouble with 18 and 6 rather than a
''' SqlDbType and one number.
''' </summary>
Public Overridable Property Valor_Pr() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Pr, ColumnNames.Valor_Pr))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Pr, ColumnNames.Valor_Pr), Value)
End Set
End Property

''' <summary>
''' Same handling as Valor_Pr: Double property, adDouble parameter, and null-checked copies in
''' AddNew and GetInfoData.
''' </summary>
Public Overridable Property ValorReaj_Pr() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorReaj_Pr, ColumnNames.ValorReaj_Pr))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.ValorReaj_Pr, ColumnNames.ValorReaj_Pr), Value)
End Set
End Property


#Region "4.Properties String"
''' <summary>
''' Each s_ property maps an empty string to a null column and back. The getter returns String.Empty
''' when IsColumnNull is true, and otherwise the base's text form of the value. The setter nulls the
''' column for String.Empty, and otherwise parses the text with the typed helper and assigns it
''' through the typed property. Example: s_Empresa_pr = "12" stores SetShortAsString("12"), while
''' s_Empresa_pr = "" calls SetColumnNull.
''' </summary>
Public Overridable Property s_Empresa_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Empresa_pr) Then
	Return String.Empty
Else
	Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_pr, ColumnNames.Empresa_pr))
End If
End Get
Set(ByVal Value As String)
' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing here also nulls
' the column.
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Empresa_pr)
Else
	Me.Empresa_pr = MyBase.SetShortAsString(value)
End If

End Set
End Property

''' <summary>
''' For string columns this means an empty string written through s_Obra_pr always becomes a null
''' column, not an empty value. Obra_pr writes through SetString without this check.
''' </summary>
Public Overridable Property s_Obra_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Obra_pr) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_pr, ColumnNames.Obra_pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Obra_pr)
Else
	Me.Obra_pr = MyBase.SetStringAsString(value)
End If

End Set
End Property

''' <summary>
''' The text produced and the text accepted both come from GetDateTimeAsString and
''' SetDateTimeAsString, so the date format is whatever those base helpers use.
''' </summary>
Public Overridable Property s_Mes_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Mes_pr) Then
	Return String.Empty
Else
	Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_pr, ColumnNames.Mes_pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Mes_pr)
Else
	Me.Mes_pr = MyBase.SetDateTimeAsString(value)
End If

End Set
End Property

''' <summary>
''' Example: s_Prod_pr = "42" sets Prod_pr to SetIntegerAsString("42"), and a later read, with the
''' column no longer null, returns GetIntegerAsString of the stored field.
''' </summary>
Public Overridable Property s_Prod_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Prod_pr) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_pr, ColumnNames.Prod_pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Prod_pr)
Else
	Me.Prod_pr = MyBase.SetIntegerAsString(value)
End If

End Set
End Property

Public Overridable Property s_Contrato_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Contrato_pr) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_pr, ColumnNames.Contrato_pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Contrato_pr)
Else
	Me.Contrato_pr = MyBase.SetIntegerAsString(value)
End If

End Set
End Property

Public Overridable Property s_Venda_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Venda_pr) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Venda_pr, ColumnNames.Venda_pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Venda_pr)
Else
	Me.Venda_pr = MyBase.SetIntegerAsString(value)
End If

End Set
End Property

Public Overridable Property s_DtVen_Pr() As String
Get
If Me.IsColumnNull(ColumnNames.DtVen_Pr) Then
	Return String.Empty
Else
	Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtVen_Pr, ColumnNames.DtVen_Pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.DtVen_Pr)
Else
	Me.DtVen_Pr = MyBase.SetDateTimeAsString(value)
End If

End Set
End Property

Public Overridable Property s_Plano_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Plano_pr) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Plano_pr, ColumnNames.Plano_pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Plano_pr)
Else
	Me.Plano_pr = MyBase.SetStringAsString(value)
End If

End Set
End Property

Public Overridable Property s_TipoParc_Pr() As String
Get
If Me.IsColumnNull(ColumnNames.TipoParc_Pr) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoParc_Pr, ColumnNames.TipoParc_Pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.TipoParc_Pr)
Else
	Me.TipoParc_Pr = MyBase.SetStringAsString(value)
End If

End Set
End Property

''' <summary>
''' Parsing goes through SetShortAsString before the Short property setter runs, so text that helper
''' rejects never reaches the column.
''' </summary>
Public Overridable Property s_Parcela_pr() As String
Get
If Me.IsColumnNull(ColumnNames.Parcela_pr) Then
	Return String.Empty
Else
	Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Parcela_pr, ColumnNames.Parcela_pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Parcela_pr)
Else
	Me.Parcela_pr = MyBase.SetShortAsString(value)
End If

End Set
End Property

''' <summary>
''' Assigning "" here gives the null Data_Pr that AddNew copies with SetColumnNull and that
''' GetInfoData leaves out of the info it builds.
''' </summary>
Public Overridable Property s_Data_Pr() As String
Get
If Me.IsColumnNull(ColumnNames.Data_Pr) Then
	Return String.Empty
Else
	Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_Pr, ColumnNames.Data_Pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Data_Pr)
Else
	Me.Data_Pr = MyBase.SetDateTimeAsString(value)
End If

End Set
End Property

''' <summary>
''' Clearing Valor_Pr through this property produces the null that AddNew carries over with
''' SetColumnNull instead of copying a number.
''' </summary>
Public Overridable Property s_Valor_Pr() As String
Get
If Me.IsColumnNull(ColumnNames.Valor_Pr) Then
	Return String.Empty
Else
	Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_Pr, ColumnNames.Valor_Pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Valor_Pr)
Else
	Me.Valor_Pr = MyBase.SetDoubleAsString(value)
End If

End Set
End Property

Public Overridable Property s_ValorReaj_Pr() As String
Get
If Me.IsColumnNull(ColumnNames.ValorReaj_Pr) Then
	Return String.Empty
Else
	Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorReaj_Pr, ColumnNames.ValorReaj_Pr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	MyBase.SetColumnNull(ColumnNames.ValorReaj_Pr)
Else
	Me.ValorReaj_Pr = MyBase.SetDoubleAsString(value)
End If

End Set
End Property


#End Region	

''' <summary>
''' Built on the first read of Where and kept, so every Where access shares the same cached
''' parameters and the same TearOff.
''' </summary>
Private _whereClause As WhereClause = Nothing
Public ReadOnly Property Where() As WhereClause
Get
If _whereClause Is Nothing Then
	_whereClause = New WhereClause(Me)
End If

Return _whereClause
End Get
End Property

''' <summary>
''' Built on the first read of Aggregate and kept, in the same way as _whereClause.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing
Public ReadOnly Property Aggregate() As AggregateClause
Get
If _aggregateClause Is Nothing Then
	_aggregateClause = New AggregateClause(Me)
End If

Return _aggregateClause
End Get
End Property

''' <summary>
''' Builds a positional INSERT from the thirteen parameters CreateParameters appends, so the column
''' list, the ? markers and the parameter collection all share one order.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

Dim cmd As Command = New Command()
Dim fieldsList As StringBuilder = New StringBuilder()
Dim valuesList As StringBuilder = New StringBuilder()

cmd.CommandType = CommandTypeEnum.adCmdText
Me.CreateParameters(cmd)

Dim p As Parameter
' Column names are recovered by removing "@" from each parameter name. This relies on every
' Parameters entry being named "@" followed by its exact column name.
For Each p In cmd.Parameters
fieldsList.Append("[")
fieldsList.Append(p.Name.Replace("@", ""))
fieldsList.Append("],")

' One ? per parameter. The markers are positional, so values bind in the order CreateParameters
' appended them.
valuesList.Append("?,")

Next

' ToString(0, Length - 1) drops the trailing comma from each list, giving INSERT INTO
' [PlanRecProd] ([Empresa_pr],...,[ValorReaj_Pr]) VALUES (?,...,?) with thirteen markers. An empty
' parameter collection would make the length -1 here, and ToString would throw.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldsList.ToString(0, fieldsList.Length -1), valuesList.ToString(0, valuesList.Length-1)) 

Return cmd

End Function

''' <summary>
''' Uses the same thirteen parameters as the insert and lets the base GetSQLUpdate turn the
''' collection into the statement text.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command

Dim cmd As Command = New Command()
cmd.CommandType = CommandTypeEnum.adCmdText
Me.CreateParameters(cmd)

cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

Return cmd

End Function

''' <summary>
''' Only the ten key parameters are appended, in the same order as the LoadByPrimaryKey list, so the
''' DELETE carries no value columns.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command

Dim sqlbufff As StringBuilder = new StringBuilder()
Dim cmd As Command = New Command()
cmd.CommandType = CommandTypeEnum.adCmdText

cmd.Parameters.Append(_PlanRecProd.Parameters.Empresa_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Obra_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Mes_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Prod_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Contrato_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Venda_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.DtVen_Pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Plano_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.TipoParc_Pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Parcela_pr)
' CommandText starts as the text CriaDeclaracaoParametros builds from this command's parameters,
' and the DELETE is appended after it. This is the same two-part shape LoadByPrimaryKey uses for
' its SELECT.
cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

' The key condition comes from the base GetWherePrimaryKey, as in LoadByPrimaryKey.
cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()

Return cmd

End Function

''' <summary>
''' Appends all thirteen parameters: the ten keys first, from Empresa_pr through Parcela_pr, then
''' Data_Pr, Valor_Pr and ValorReaj_Pr. The insert builder takes its column list and marker count
''' from this order, so a new column needs an append here as well as a Parameters entry.
''' </summary>
Private Sub CreateParameters(cmd As Command)

cmd.Parameters.Append(_PlanRecProd.Parameters.Empresa_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Obra_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Mes_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Prod_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Contrato_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Venda_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.DtVen_Pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Plano_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.TipoParc_Pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Parcela_pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Data_Pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.Valor_Pr)
cmd.Parameters.Append(_PlanRecProd.Parameters.ValorReaj_Pr)

End Sub

''' <summary>
''' Returns the ten key names in alphabetical order, the order the LoadByPrimaryKey, Delete and
''' ValidaDELETE signatures follow. It differs from the append order in CreateParameters.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
Return New String(  ){ColumnNames.Contrato_pr, ColumnNames.DtVen_Pr, ColumnNames.Empresa_pr, ColumnNames.Mes_pr, ColumnNames.Obra_pr, ColumnNames.Parcela_pr, ColumnNames.Plano_pr, ColumnNames.Prod_pr, ColumnNames.TipoParc_Pr, ColumnNames.Venda_pr}
End Function

''' <summary>
''' Moves to a zero-based row by rewinding and stepping forward. Example: with RowCount 3,
''' Index 2 makes two MoveNext calls, and Index 5 makes two. Index 0 or any negative value
''' only rewinds. An Index at or above RowCount always steps RowCount - 1 times, to the last
''' row's index.
''' </summary>
Public Sub Item(ByVal Index As Integer)
Dim i As Integer
' With RowCount 0, any Index from 0 upward lands here. The loop runs 0 To -2, which is zero times,
' so the call only rewinds.
If Index >= MyBase.RowCount Then
MyBase.Rewind()
For i = 0 To MyBase.RowCount - 2
	MyBase.MoveNext()
Next
ElseIf Index <= 0 Then
MyBase.Rewind()
Else
MyBase.Rewind()
For i = 0 To Index - 1
	MyBase.MoveNext()
Next
End If
End Sub

''' <summary>
''' One MyFields instance per entity; its slots are passed to GetField on every typed property read
''' and write.
''' </summary>
Private fields As MyFields = new MyFields()

''' <summary>
''' Each property calls CriaADODBAParameter on every read rather than caching a result. The name
''' after "@" is the column name, which the insert builder and AddJoinCondition recover by removing
''' "@".
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public class Parameters 


Public Shared ReadOnly Property Empresa_pr() As Parameter
Get
	' Fixed-width types pass 0 as the third argument; the three VarChar entries pass 5, 6 and 3.
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_pr", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property Obra_pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_pr", SqlDbType.VarChar, 5)
End Get
End Property

Public Shared ReadOnly Property Mes_pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Mes_pr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property Prod_pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_pr", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property Contrato_pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_pr", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property Venda_pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Venda_pr", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property DtVen_Pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtVen_Pr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property Plano_pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Plano_pr", SqlDbType.VarChar, 6)
End Get
End Property

Public Shared ReadOnly Property TipoParc_Pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoParc_Pr", SqlDbType.VarChar, 3)
End Get
End Property

Public Shared ReadOnly Property Parcela_pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Parcela_pr", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property Data_Pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_Pr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property Valor_Pr() As Parameter
Get
	' The two Double columns use the DataTypeEnum.adDouble overload with 18 and 6, instead of a
	' SqlDbType followed by one number.
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_Pr", DataTypeEnum.adDouble, 18, 6)
End Get
End Property

Public Shared ReadOnly Property ValorReaj_Pr() As Parameter
Get
	Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorReaj_Pr", DataTypeEnum.adDouble, 18, 6)
End Get
End Property


End Class

''' <summary>
''' Each read-only property returns the matching ColumnNames constant, giving COM callers the names
''' that the ComVisible(false) ColumnNames class does not expose.
''' </summary>
<ComClass()> _
Public Class PlanRecProdColumnNames

Public ReadOnly Property Empresa_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Empresa_pr
End Get
End Property

Public ReadOnly Property Obra_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Obra_pr
End Get
End Property

Public ReadOnly Property Mes_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Mes_pr
End Get
End Property

Public ReadOnly Property Prod_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Prod_pr
End Get
End Property

Public ReadOnly Property Contrato_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Contrato_pr
End Get
End Property

Public ReadOnly Property Venda_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Venda_pr
End Get
End Property

Public ReadOnly Property DtVen_Pr() As String
Get
	Return _PlanRecProd.ColumnNames.DtVen_Pr
End Get
End Property

Public ReadOnly Property Plano_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Plano_pr
End Get
End Property

Public ReadOnly Property TipoParc_Pr() As String
Get
	Return _PlanRecProd.ColumnNames.TipoParc_Pr
End Get
End Property

Public ReadOnly Property Parcela_pr() As String
Get
	Return _PlanRecProd.ColumnNames.Parcela_pr
End Get
End Property

Public ReadOnly Property Data_Pr() As String
Get
	Return _PlanRecProd.ColumnNames.Data_Pr
End Get
End Property

Public ReadOnly Property Valor_Pr() As String
Get
	Return _PlanRecProd.ColumnNames.Valor_Pr
End Get
End Property

Public ReadOnly Property ValorReaj_Pr() As String
Get
	Return _PlanRecProd.ColumnNames.ValorReaj_Pr
End Get
End Property

End Class

''' <summary>
''' These constants key IsColumnNull, SetColumnNull, GetField, the where and aggregate parameters
''' and the join lookups. Renaming a column means changing it here and in Parameters together.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public class ColumnNames 

Public Const Empresa_pr As String = "Empresa_pr"
Public Const Obra_pr As String = "Obra_pr"
Public Const Mes_pr As String = "Mes_pr"
Public Const Prod_pr As String = "Prod_pr"
Public Const Contrato_pr As String = "Contrato_pr"
Public Const Venda_pr As String = "Venda_pr"
Public Const DtVen_Pr As String = "DtVen_Pr"
Public Const Plano_pr As String = "Plano_pr"
Public Const TipoParc_Pr As String = "TipoParc_Pr"
Public Const Parcela_pr As String = "Parcela_pr"
Public Const Data_Pr As String = "Data_Pr"
Public Const Valor_Pr As String = "Valor_Pr"
Public Const ValorReaj_Pr As String = "ValorReaj_Pr"

End Class

''' <summary>
''' Private holder of one Field reference per column, read by the typed properties and handed to
''' GetField.
''' </summary>
Private class MyFields 


Public Property Empresa_pr() As Field
Get
	Return Me._Empresa_pr
End Get
Set(ByVal value As Field)
	Me._Empresa_pr = value
End Set
End Property
Private _Empresa_pr As Field

Public Property Obra_pr() As Field
Get
	Return Me._Obra_pr
End Get
Set(ByVal value As Field)
	Me._Obra_pr = value
End Set
End Property
Private _Obra_pr As Field

Public Property Mes_pr() As Field
Get
	Return Me._Mes_pr
End Get
Set(ByVal value As Field)
	Me._Mes_pr = value
End Set
End Property
Private _Mes_pr As Field

Public Property Prod_pr() As Field
Get
	Return Me._Prod_pr
End Get
Set(ByVal value As Field)
	Me._Prod_pr = value
End Set
End Property
Private _Prod_pr As Field

Public Property Contrato_pr() As Field
Get
	Return Me._Contrato_pr
End Get
Set(ByVal value As Field)
	Me._Contrato_pr = value
End Set
End Property
Private _Contrato_pr As Field

Public Property Venda_pr() As Field
Get
	Return Me._Venda_pr
End Get
Set(ByVal value As Field)
	Me._Venda_pr = value
End Set
End Property
Private _Venda_pr As Field

Public Property DtVen_Pr() As Field
Get
	Return Me._DtVen_Pr
End Get
Set(ByVal value As Field)
	Me._DtVen_Pr = value
End Set
End Property
Private _DtVen_Pr As Field

Public Property Plano_pr() As Field
Get
	Return Me._Plano_pr
End Get
Set(ByVal value As Field)
	Me._Plano_pr = value
End Set
End Property
Private _Plano_pr As Field

Public Property TipoParc_Pr() As Field
Get
	Return Me._TipoParc_Pr
End Get
Set(ByVal value As Field)
	Me._TipoParc_Pr = value
End Set
End Property
Private _TipoParc_Pr As Field

Public Property Parcela_pr() As Field
Get
	Return Me._Parcela_pr
End Get
Set(ByVal value As Field)
	Me._Parcela_pr = value
End Set
End Property
Private _Parcela_pr As Field

Public Property Data_Pr() As Field
Get
	Return Me._Data_Pr
End Get
Set(ByVal value As Field)
	Me._Data_Pr = value
End Set
End Property
Private _Data_Pr As Field

Public Property Valor_Pr() As Field
Get
	Return Me._Valor_Pr
End Get
Set(ByVal value As Field)
	Me._Valor_Pr = value
End Set
End Property
Private _Valor_Pr As Field

Public Property ValorReaj_Pr() As Field
Get
	Return Me._ValorReaj_Pr
End Get
Set(ByVal value As Field)
	Me._ValorReaj_Pr = value
End Set
End Property
Private _ValorReaj_Pr As Field


End Class

''' <summary>
''' Holds the entity whose Query receives the where parameters. The per-column properties cache the
''' first parameter they create, TearOff creates a new one on every read, and WhereClauseReset
''' clears both the caches and the query.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class WhereClause
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub
		
''' <summary>
''' Built once per WhereClause and kept in _tearOff, so all tear-off reads go through one object.
''' </summary>
Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = new TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

''' <summary>
''' Each property here creates a new WhereParameter with the Equal operand and registers it with the
''' entity's Query on every read. Reading TearOff.Obra_pr twice therefore adds two Obra_pr
''' parameters. This is how a second condition can be put on a column whose cached parameter is
''' already in use.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public class TearOffWhereParameter

Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub


Public ReadOnly Property Empresa_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pr, Parameters.Empresa_pr, WhereParameter.Operand.Equal)
' AddWhereParemeter receives the table name from QuerySource along with the parameter.
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Obra_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pr, Parameters.Obra_pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Mes_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_pr, Parameters.Mes_pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Prod_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_pr, Parameters.Prod_pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Contrato_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_pr, Parameters.Contrato_pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Venda_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Venda_pr, Parameters.Venda_pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property DtVen_Pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVen_Pr, Parameters.DtVen_Pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Plano_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Plano_pr, Parameters.Plano_pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property TipoParc_Pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_Pr, Parameters.TipoParc_Pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Parcela_pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Parcela_pr, Parameters.Parcela_pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Data_Pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Pr, Parameters.Data_Pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property Valor_Pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Pr, Parameters.Valor_Pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property

Public ReadOnly Property ValorReaj_Pr() As WhereParameter
Get
Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorReaj_Pr, Parameters.ValorReaj_Pr, WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
Return where
End Get
End Property


Private _clause as WhereClause
End Class


''' <summary>
''' TearOff is read only while the cache is empty. The first read of Where.Empresa_pr registers one
''' parameter, and later reads return that same object without adding another.
''' </summary>
Public ReadOnly Property Empresa_pr() As WhereParameter
Get
If _Empresa_pr_W Is Nothing Then
	_Empresa_pr_W = TearOff.Empresa_pr
End If
Return _Empresa_pr_W
End Get
End Property

Public ReadOnly Property Obra_pr() As WhereParameter
Get
If _Obra_pr_W Is Nothing Then
	_Obra_pr_W = TearOff.Obra_pr
End If
Return _Obra_pr_W
End Get
End Property

Public ReadOnly Property Mes_pr() As WhereParameter
Get
If _Mes_pr_W Is Nothing Then
	_Mes_pr_W = TearOff.Mes_pr
End If
Return _Mes_pr_W
End Get
End Property

Public ReadOnly Property Prod_pr() As WhereParameter
Get
If _Prod_pr_W Is Nothing Then
	_Prod_pr_W = TearOff.Prod_pr
End If
Return _Prod_pr_W
End Get
End Property

Public ReadOnly Property Contrato_pr() As WhereParameter
Get
If _Contrato_pr_W Is Nothing Then
	_Contrato_pr_W = TearOff.Contrato_pr
End If
Return _Contrato_pr_W
End Get
End Property

Public ReadOnly Property Venda_pr() As WhereParameter
Get
If _Venda_pr_W Is Nothing Then
	_Venda_pr_W = TearOff.Venda_pr
End If
Return _Venda_pr_W
End Get
End Property

Public ReadOnly Property DtVen_Pr() As WhereParameter
Get
If _DtVen_Pr_W Is Nothing Then
	_DtVen_Pr_W = TearOff.DtVen_Pr
End If
Return _DtVen_Pr_W
End Get
End Property

Public ReadOnly Property Plano_pr() As WhereParameter
Get
If _Plano_pr_W Is Nothing Then
	_Plano_pr_W = TearOff.Plano_pr
End If
Return _Plano_pr_W
End Get
End Property

Public ReadOnly Property TipoParc_Pr() As WhereParameter
Get
If _TipoParc_Pr_W Is Nothing Then
	_TipoParc_Pr_W = TearOff.TipoParc_Pr
End If
Return _TipoParc_Pr_W
End Get
End Property

Public ReadOnly Property Parcela_pr() As WhereParameter
Get
If _Parcela_pr_W Is Nothing Then
	_Parcela_pr_W = TearOff.Parcela_pr
End If
Return _Parcela_pr_W
End Get
End Property

Public ReadOnly Property Data_Pr() As WhereParameter
Get
If _Data_Pr_W Is Nothing Then
	_Data_Pr_W = TearOff.Data_Pr
End If
Return _Data_Pr_W
End Get
End Property

Public ReadOnly Property Valor_Pr() As WhereParameter
Get
If _Valor_Pr_W Is Nothing Then
	_Valor_Pr_W = TearOff.Valor_Pr
End If
Return _Valor_Pr_W
End Get
End Property

Public ReadOnly Property ValorReaj_Pr() As WhereParameter
Get
If _ValorReaj_Pr_W Is Nothing Then
	_ValorReaj_Pr_W = TearOff.ValorReaj_Pr
End If
Return _ValorReaj_Pr_W
End Get
End Property


Private _Empresa_pr_W As WhereParameter = Nothing
Private _Obra_pr_W As WhereParameter = Nothing
Private _Mes_pr_W As WhereParameter = Nothing
Private _Prod_pr_W As WhereParameter = Nothing
Private _Contrato_pr_W As WhereParameter = Nothing
Private _Venda_pr_W As WhereParameter = Nothing
Private _DtVen_Pr_W As WhereParameter = Nothing
Private _Plano_pr_W As WhereParameter = Nothing
Private _TipoParc_Pr_W As WhereParameter = Nothing
Private _Parcela_pr_W As WhereParameter = Nothing
Private _Data_Pr_W As WhereParameter = Nothing
Private _Valor_Pr_W As WhereParameter = Nothing
Private _ValorReaj_Pr_W As WhereParameter = Nothing
''' <summary>
''' The BusinessEntity passed to the constructor. The tear-off and WhereClauseReset both reach its
''' Query through this field.
''' </summary>
Private _entity As BusinessEntity
Private _tearOff As TearOffWhereParameter

''' <summary>
''' Clears all thirteen cached parameters, then flushes the query's where list. Clearing the caches
''' means that after the flush, the next read of each column property registers a fresh parameter
''' instead of returning one created before the flush.
''' </summary>
Public Sub WhereClauseReset()


_Empresa_pr_W = Nothing
_Obra_pr_W = Nothing
_Mes_pr_W = Nothing
_Prod_pr_W = Nothing
_Contrato_pr_W = Nothing
_Venda_pr_W = Nothing
_DtVen_Pr_W = Nothing
_Plano_pr_W = Nothing
_TipoParc_Pr_W = Nothing
_Parcela_pr_W = Nothing
_Data_Pr_W = Nothing
_Valor_Pr_W = Nothing
_ValorReaj_Pr_W = Nothing
Me._entity.Query.FlushWhereParameters()

End Sub

End Class

''' <summary>
''' Same shape as WhereClause, for aggregates: cached per-column parameters, a TearOff that
''' registers a new AggregateParameter on each read, and AggregateClauseReset to clear the caches
''' and flush.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class AggregateClause
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

Public ReadOnly Property TearOff As TearOffAggregateParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = new TearOffAggregateParameter(Me)
	End If

	Return _tearOff
End Get
End Property

''' <summary>
''' Every read here registers another AggregateParameter, so reading a property twice adds two
''' aggregates for that column.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
	Me._clause = clause
End Sub


Public ReadOnly Property Empresa_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pr, Parameters.Empresa_pr)
' Unlike the where tear-off, no table name is passed; AddAggregateParameter receives only the
' parameter.
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Obra_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pr, Parameters.Obra_pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Mes_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_pr, Parameters.Mes_pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Prod_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_pr, Parameters.Prod_pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Contrato_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_pr, Parameters.Contrato_pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Venda_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Venda_pr, Parameters.Venda_pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property DtVen_Pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtVen_Pr, Parameters.DtVen_Pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Plano_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Plano_pr, Parameters.Plano_pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property TipoParc_Pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_Pr, Parameters.TipoParc_Pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Parcela_pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_pr, Parameters.Parcela_pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Data_Pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Pr, Parameters.Data_Pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Valor_Pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pr, Parameters.Valor_Pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property ValorReaj_Pr() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorReaj_Pr, Parameters.ValorReaj_Pr)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property


private _clause as AggregateClause
End Class


''' <summary>
''' Cached as in WhereClause: registered on the first read, then the same object is returned until
''' AggregateClauseReset.
''' </summary>
Public ReadOnly Property Empresa_pr() As AggregateParameter 
Get
If _Empresa_pr_W Is Nothing Then
	_Empresa_pr_W = TearOff.Empresa_pr
End If
Return _Empresa_pr_W
End Get
End Property

Public ReadOnly Property Obra_pr() As AggregateParameter 
Get
If _Obra_pr_W Is Nothing Then
	_Obra_pr_W = TearOff.Obra_pr
End If
Return _Obra_pr_W
End Get
End Property

Public ReadOnly Property Mes_pr() As AggregateParameter 
Get
If _Mes_pr_W Is Nothing Then
	_Mes_pr_W = TearOff.Mes_pr
End If
Return _Mes_pr_W
End Get
End Property

Public ReadOnly Property Prod_pr() As AggregateParameter 
Get
If _Prod_pr_W Is Nothing Then
	_Prod_pr_W = TearOff.Prod_pr
End If
Return _Prod_pr_W
End Get
End Property

Public ReadOnly Property Contrato_pr() As AggregateParameter 
Get
If _Contrato_pr_W Is Nothing Then
	_Contrato_pr_W = TearOff.Contrato_pr
End If
Return _Contrato_pr_W
End Get
End Property

Public ReadOnly Property Venda_pr() As AggregateParameter 
Get
If _Venda_pr_W Is Nothing Then
	_Venda_pr_W = TearOff.Venda_pr
End If
Return _Venda_pr_W
End Get
End Property

Public ReadOnly Property DtVen_Pr() As AggregateParameter 
Get
If _DtVen_Pr_W Is Nothing Then
	_DtVen_Pr_W = TearOff.DtVen_Pr
End If
Return _DtVen_Pr_W
End Get
End Property

Public ReadOnly Property Plano_pr() As AggregateParameter 
Get
If _Plano_pr_W Is Nothing Then
	_Plano_pr_W = TearOff.Plano_pr
End If
Return _Plano_pr_W
End Get
End Property

Public ReadOnly Property TipoParc_Pr() As AggregateParameter 
Get
If _TipoParc_Pr_W Is Nothing Then
	_TipoParc_Pr_W = TearOff.TipoParc_Pr
End If
Return _TipoParc_Pr_W
End Get
End Property

Public ReadOnly Property Parcela_pr() As AggregateParameter 
Get
If _Parcela_pr_W Is Nothing Then
	_Parcela_pr_W = TearOff.Parcela_pr
End If
Return _Parcela_pr_W
End Get
End Property

Public ReadOnly Property Data_Pr() As AggregateParameter 
Get
If _Data_Pr_W Is Nothing Then
	_Data_Pr_W = TearOff.Data_Pr
End If
Return _Data_Pr_W
End Get
End Property

Public ReadOnly Property Valor_Pr() As AggregateParameter 
Get
If _Valor_Pr_W Is Nothing Then
	_Valor_Pr_W = TearOff.Valor_Pr
End If
Return _Valor_Pr_W
End Get
End Property

Public ReadOnly Property ValorReaj_Pr() As AggregateParameter 
Get
If _ValorReaj_Pr_W Is Nothing Then
	_ValorReaj_Pr_W = TearOff.ValorReaj_Pr
End If
Return _ValorReaj_Pr_W
End Get
End Property


Private _Empresa_pr_W As AggregateParameter = Nothing
Private _Obra_pr_W As AggregateParameter = Nothing
Private _Mes_pr_W As AggregateParameter = Nothing
Private _Prod_pr_W As AggregateParameter = Nothing
Private _Contrato_pr_W As AggregateParameter = Nothing
Private _Venda_pr_W As AggregateParameter = Nothing
Private _DtVen_Pr_W As AggregateParameter = Nothing
Private _Plano_pr_W As AggregateParameter = Nothing
Private _TipoParc_Pr_W As AggregateParameter = Nothing
Private _Parcela_pr_W As AggregateParameter = Nothing
Private _Data_Pr_W As AggregateParameter = Nothing
Private _Valor_Pr_W As AggregateParameter = Nothing
Private _ValorReaj_Pr_W As AggregateParameter = Nothing
Private _entity As BusinessEntity
Private _tearOff As TearOffAggregateParameter

''' <summary>
''' The caches are cleared before FlushAggregateParameters, so the next property read registers a
''' new parameter rather than returning one from before the flush.
''' </summary>
Public Sub AggregateClauseReset()

_Empresa_pr_W = Nothing
_Obra_pr_W = Nothing
_Mes_pr_W = Nothing
_Prod_pr_W = Nothing
_Contrato_pr_W = Nothing
_Venda_pr_W = Nothing
_DtVen_Pr_W = Nothing
_Plano_pr_W = Nothing
_TipoParc_Pr_W = Nothing
_Parcela_pr_W = Nothing
_Data_Pr_W = Nothing
_Valor_Pr_W = Nothing
_ValorReaj_Pr_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub
End Class

''' <summary>
''' Wraps one JoinParameter taken from Joins by alias. Its column properties cache JoinConditions,
''' its TearOff looks conditions up in the JoinParameter's dictionary before creating new ones, and
''' AddJoinCondition builds conditions keyed on another clause's alias.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class JoinClause
Public Sub New(ByVal JParameter As JoinParameter)
Me._joinparameter = JParameter
End Sub

Public ReadOnly Property TearOff As TearOffJoinParameter
Get
	If  _tearOff Is Nothing Then
		 ' The tear-off receives the JoinParameter itself rather than this clause, so its lookups
		 ' and additions go straight to that parameter's JoinConditions.
		 _tearOff = New TearOffJoinParameter(_joinparameter)
	End If

	Return  _tearOff
End Get
End Property


''' <summary>
''' Each property returns the condition stored in JoinConditions under the bare column name when one
''' exists. Otherwise it builds one with the Equal operand and the table name "PlanRecProd" and adds
''' it through AddJoinCondition.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
Me._clause = clause
End Sub


Public ReadOnly Property Empresa_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pr) Then
		where = _clause.JoinConditions(ColumnNames.Empresa_pr)
	Else
		' "PlanRecProd" is a literal equal to the QuerySource the constructor sets, used in every
		' tear-off property here; a change of table name must be made in all of these and in the
		' constructor.
		where = New JoinCondition(ColumnNames.Empresa_pr, Parameters.Empresa_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Obra_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pr) Then
		where = _clause.JoinConditions(ColumnNames.Obra_pr)
	Else
		where = New JoinCondition(ColumnNames.Obra_pr, Parameters.Obra_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Mes_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_pr) Then
		where = _clause.JoinConditions(ColumnNames.Mes_pr)
	Else
		where = New JoinCondition(ColumnNames.Mes_pr, Parameters.Mes_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Prod_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_pr) Then
		where = _clause.JoinConditions(ColumnNames.Prod_pr)
	Else
		where = New JoinCondition(ColumnNames.Prod_pr, Parameters.Prod_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Contrato_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_pr) Then
		where = _clause.JoinConditions(ColumnNames.Contrato_pr)
	Else
		where = New JoinCondition(ColumnNames.Contrato_pr, Parameters.Contrato_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Venda_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Venda_pr) Then
		where = _clause.JoinConditions(ColumnNames.Venda_pr)
	Else
		where = New JoinCondition(ColumnNames.Venda_pr, Parameters.Venda_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property DtVen_Pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.DtVen_Pr) Then
		where = _clause.JoinConditions(ColumnNames.DtVen_Pr)
	Else
		where = New JoinCondition(ColumnNames.DtVen_Pr, Parameters.DtVen_Pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Plano_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Plano_pr) Then
		where = _clause.JoinConditions(ColumnNames.Plano_pr)
	Else
		where = New JoinCondition(ColumnNames.Plano_pr, Parameters.Plano_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property TipoParc_Pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_Pr) Then
		where = _clause.JoinConditions(ColumnNames.TipoParc_Pr)
	Else
		where = New JoinCondition(ColumnNames.TipoParc_Pr, Parameters.TipoParc_Pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Parcela_pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Parcela_pr) Then
		where = _clause.JoinConditions(ColumnNames.Parcela_pr)
	Else
		where = New JoinCondition(ColumnNames.Parcela_pr, Parameters.Parcela_pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Data_Pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Data_Pr) Then
		where = _clause.JoinConditions(ColumnNames.Data_Pr)
	Else
		where = New JoinCondition(ColumnNames.Data_Pr, Parameters.Data_Pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property Valor_Pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_Pr) Then
		where = _clause.JoinConditions(ColumnNames.Valor_Pr)
	Else
		where = New JoinCondition(ColumnNames.Valor_Pr, Parameters.Valor_Pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property

Public ReadOnly Property ValorReaj_Pr() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey(ColumnNames.ValorReaj_Pr) Then
		where = _clause.JoinConditions(ColumnNames.ValorReaj_Pr)
	Else
		where = New JoinCondition(ColumnNames.ValorReaj_Pr, Parameters.ValorReaj_Pr, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "PlanRecProd")
		 _clause.AddJoinCondition(where)
	End If

	Return where
End Get
End Property


private _clause as JoinParameter
End Class


''' <summary>
''' Delegates to the JoinParameter, passing the column name exactly as given.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName as String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

''' <summary>
''' Delegates to the JoinParameter; the JoinConditions and the cached _..._J fields are left as they
''' are.
''' </summary>
Public Sub ClearResultColumn()
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' The dictionary is cleared and the _..._J fields are set back to Nothing, so the
''' cached properties add new conditions on their next read.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._Empresa_pr_J = Nothing
Me._Obra_pr_J = Nothing
Me._Mes_pr_J = Nothing
Me._Prod_pr_J = Nothing
Me._Contrato_pr_J = Nothing
Me._Venda_pr_J = Nothing
Me._DtVen_Pr_J = Nothing
Me._Plano_pr_J = Nothing
Me._TipoParc_Pr_J = Nothing
Me._Parcela_pr_J = Nothing
Me._Data_Pr_J = Nothing
Me._Valor_Pr_J = Nothing
Me._ValorReaj_Pr_J = Nothing
End Sub			

Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand =  WhereParameter.Operand.Equal) As JoinCondition
Dim condition As JoinCondition
Dim myKey as string

If FromJoinClause is Nothing then
	' Removing "@" makes this key match the bare column names the tear-off properties look up.
	myKey = ColumnParameter.Name.Replace("@", "")
Else
	myKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

' When the key already exists, the stored condition is returned as it is, and the Operand argument
' is not applied to it.
If _joinparameter.JoinConditions.ContainsKey(myKey) then
	condition = _joinparameter.JoinConditions(myKey)
Else
	' The key fills the column-name slot, and the last argument is Nothing where the tear-off
	' properties pass "PlanRecProd".
	condition = New JoinCondition(myKey, ColumnParameter, String.Empty, Operand, false, Nothing, Nothing)
	Me._joinparameter.AddJoinCondition(condition)
End If

Return condition 
End Function


''' <summary>
''' Cached per JoinClause instance. JoinsProxy.Item returns a new JoinClause on each lookup, so
''' these caches start empty after every indexer read, and the TearOff lookup then supplies any
''' condition already stored.
''' </summary>
Public ReadOnly Property Empresa_pr() As JoinCondition
Get
If _Empresa_pr_J Is Nothing Then
	_Empresa_pr_J = TearOff.Empresa_pr
End If
Return _Empresa_pr_J
End Get
End Property

Public ReadOnly Property Obra_pr() As JoinCondition
Get
If _Obra_pr_J Is Nothing Then
	_Obra_pr_J = TearOff.Obra_pr
End If
Return _Obra_pr_J
End Get
End Property

Public ReadOnly Property Mes_pr() As JoinCondition
Get
If _Mes_pr_J Is Nothing Then
	_Mes_pr_J = TearOff.Mes_pr
End If
Return _Mes_pr_J
End Get
End Property

Public ReadOnly Property Prod_pr() As JoinCondition
Get
If _Prod_pr_J Is Nothing Then
	_Prod_pr_J = TearOff.Prod_pr
End If
Return _Prod_pr_J
End Get
End Property

Public ReadOnly Property Contrato_pr() As JoinCondition
Get
If _Contrato_pr_J Is Nothing Then
	_Contrato_pr_J = TearOff.Contrato_pr
End If
Return _Contrato_pr_J
End Get
End Property

Public ReadOnly Property Venda_pr() As JoinCondition
Get
If _Venda_pr_J Is Nothing Then
	_Venda_pr_J = TearOff.Venda_pr
End If
Return _Venda_pr_J
End Get
End Property

Public ReadOnly Property DtVen_Pr() As JoinCondition
Get
If _DtVen_Pr_J Is Nothing Then
	_DtVen_Pr_J = TearOff.DtVen_Pr
End If
Return _DtVen_Pr_J
End Get
End Property

Public ReadOnly Property Plano_pr() As JoinCondition
Get
If _Plano_pr_J Is Nothing Then
	_Plano_pr_J = TearOff.Plano_pr
End If
Return _Plano_pr_J
End Get
End Property

Public ReadOnly Property TipoParc_Pr() As JoinCondition
Get
If _TipoParc_Pr_J Is Nothing Then
	_TipoParc_Pr_J = TearOff.TipoParc_Pr
End If
Return _TipoParc_Pr_J
End Get
End Property

Public ReadOnly Property Parcela_pr() As JoinCondition
Get
If _Parcela_pr_J Is Nothing Then
	_Parcela_pr_J = TearOff.Parcela_pr
End If
Return _Parcela_pr_J
End Get
End Property

Public ReadOnly Property Data_Pr() As JoinCondition
Get
If _Data_Pr_J Is Nothing Then
	_Data_Pr_J = TearOff.Data_Pr
End If
Return _Data_Pr_J
End Get
End Property

Public ReadOnly Property Valor_Pr() As JoinCondition
Get
If _Valor_Pr_J Is Nothing Then
	_Valor_Pr_J = TearOff.Valor_Pr
End If
Return _Valor_Pr_J
End Get
End Property

Public ReadOnly Property ValorReaj_Pr() As JoinCondition
Get
If _ValorReaj_Pr_J Is Nothing Then
	_ValorReaj_Pr_J = TearOff.ValorReaj_Pr
End If
Return _ValorReaj_Pr_J
End Get
End Property


''' <summary>
''' The JoinParameter this clause edits. AddJoinCondition also reads this field from the
''' FromJoinClause argument to get that clause's alias.
''' </summary>
Private _joinparameter as JoinParameter

Private _Empresa_pr_J As JoinCondition = Nothing
Private _Obra_pr_J As JoinCondition = Nothing
Private _Mes_pr_J As JoinCondition = Nothing
Private _Prod_pr_J As JoinCondition = Nothing
Private _Contrato_pr_J As JoinCondition = Nothing
Private _Venda_pr_J As JoinCondition = Nothing
Private _DtVen_Pr_J As JoinCondition = Nothing
Private _Plano_pr_J As JoinCondition = Nothing
Private _TipoParc_Pr_J As JoinCondition = Nothing
Private _Parcela_pr_J As JoinCondition = Nothing
Private _Data_Pr_J As JoinCondition = Nothing
Private _Valor_Pr_J As JoinCondition = Nothing
Private _ValorReaj_Pr_J As JoinCondition = Nothing
Private _tearOff As TearOffJoinParameter
End Class

''' <summary>
''' The indexer wraps the stored JoinParameter in a fresh JoinClause for a known alias, and returns
''' Nothing for an unknown one. Callers must check the result before reading its properties.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class JoinsProxy: Inherits ListJoinsParameter

Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
Get
	If Me.Contains(JoinedAlias) Then
		Return New JoinClause(MyBase.Item(JoinedAlias))
	End If

	Return Nothing
End Get
End Property

End Class

''' <summary>
''' Created on the first read of Joins and registered with Query.SetJoins at that moment, so the
''' query holds the same proxy that callers add joins to. Later reads skip the registration.
''' </summary>
Private _joins As JoinsProxy = Nothing
Public ReadOnly Property Joins() As JoinsProxy
Get
If _joins Is Nothing Then
	_joins = New JoinsProxy()
	MyBase.Query.SetJoins(_joins)
End If

Return _joins
End Get
End Property

#Region "Métodos Privados de Validação"
''' <summary>
''' Faz a validação dos dados, verificando valores nulos em campos obrigatórios
''' </summary>
''' <param name="objPlanRecProdInfo">Objeto que será validado</param>
''' <remarks>Ird incluir as validações</remarks>
Private Sub ValidaDados(ByVal objPlanRecProdInfo As PlanRecProdInfo)
' The Try only rethrows with Throw, which keeps the original stack trace, so an exception from
' ValidaDadosNotNull reaches the caller unchanged.
Try
Me.ValidaDadosNotNull(objPlanRecProdInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Valida os dados para alteração e exclusão, onde é obrigatório o preenchimento de todos os campos chaves do objeto
''' obs.: Foi implementado em um método separado pois assim o programador poderá criar métodos de inclusão e exclusão/alteração diferentes
''' </summary>
''' <remarks>Será gerado nulo caso não tenha Foreign Key</remarks>
Private Sub ValidaDELETE(ByVal Contrato_pr As Integer, ByVal DtVen_Pr As DateTime, ByVal Empresa_pr As Short, ByVal Mes_pr As DateTime, ByVal Obra_pr As String, ByVal Parcela_pr As Short, ByVal Plano_pr As String, ByVal Prod_pr As Integer, ByVal TipoParc_Pr As String, ByVal Venda_pr As Integer)

End Sub

''' <summary>
''' Faz a validação dos dados por noT nullables
''' </summary>
''' <param name="objPlanRecProdInfo">Objeto que será validado</param>
Private Sub ValidaDadosNotNull(ByVal objPlanRecProdInfo As PlanRecProdInfo)
' Names of missing fields are collected with a trailing comma each, so all failures are reported
' in one exception. With Obra_pr and Plano_pr both Nothing, the message is "Obra_pr,Plano_pr,".
Dim message As String = ""
' Is Nothing checks only the reference, so an empty Obra_pr, Plano_pr or TipoParc_Pr passes. The
' Short and Integer keys are not checked at all, so zero passes too.
Try
'Campos Not Nullable
If (objPlanRecProdInfo.Obra_pr Is Nothing) Then message += "Obra_pr,"
' A DateTime cannot be Nothing, so the two date keys are compared with the value CDate gives for
' this text instead of being tested by reference.
If (objPlanRecProdInfo.Mes_pr = CDate("#12:00:00 AM#")) Then message += "Mes_pr,"
If (objPlanRecProdInfo.DtVen_Pr = CDate("#12:00:00 AM#")) Then message += "DtVen_Pr,"
If (objPlanRecProdInfo.Plano_pr Is Nothing) Then message += "Plano_pr,"
If (objPlanRecProdInfo.TipoParc_Pr Is Nothing) Then message += "TipoParc_Pr,"
' The collected names go in the second argument of the exception; the first argument is an empty
' string.
If (message <> "") Then Throw New ExceptionValoresInvalidos("", message)
Catch ex As Exception
Throw
End Try
End Sub

#End Region

#Region "Métodos Públicos de manipulação, opção de Inserir, Alterar ou Excluir com Objetos"

''' <summary>
''' Faz a Inserção se o registro não existir, e caso exista apenas faz alteração
''' </summary>
''' <param name="objPlanRecProdInfo">Objeto que será validado</param>
''' <remarks>Este método pode ser utilizado na camada de negócio para fazer alterações, sem precisar ter recuperado ou filtrado antes os dados no DAL</remarks>
Public Overloads Sub AddNew(ByVal objPlanRecProdInfo As PlanRecProdInfo)
' Validation runs before any row is added or changed, so a rejected info leaves the loaded rows as
' they were.
Try
Me.ValidaDados(objPlanRecProdInfo)

' With no rows loaded there is nothing to search, so a new row is added directly. Otherwise
' FindByPrimaryKey positions the view, and EOF means no loaded row has this key. When a row is
' found it stays current, and the assignments below overwrite it.
If Me.RowCount <> 0 Then
Me.FindByPrimaryKey(objPlanRecProdInfo)
If Me.DefaultView.EOF Then
	MyBase.AddNew()
End If
Else
MyBase.AddNew()
End If

' The ten keys are copied unconditionally; on a found row this writes back the same key values it
' already had.
Me.Empresa_pr = objPlanRecProdInfo.Empresa_pr
Me.Obra_pr = objPlanRecProdInfo.Obra_pr
Me.Mes_pr = objPlanRecProdInfo.Mes_pr
Me.Prod_pr = objPlanRecProdInfo.Prod_pr
Me.Contrato_pr = objPlanRecProdInfo.Contrato_pr
Me.Venda_pr = objPlanRecProdInfo.Venda_pr
Me.DtVen_Pr = objPlanRecProdInfo.DtVen_Pr
Me.Plano_pr = objPlanRecProdInfo.Plano_pr
Me.TipoParc_Pr = objPlanRecProdInfo.TipoParc_Pr
Me.Parcela_pr = objPlanRecProdInfo.Parcela_pr
' Each optional column keeps the info's null state. A null Data_Pr in the info becomes
' SetColumnNull here rather than a copied DateTime.
If objPlanRecProdInfo.IsColumnNull(objPlanRecProdInfo.ColumnNames.Data_Pr) Then
Me.SetColumnNull(objPlanRecProdInfo.ColumnNames.Data_Pr)
Else
Me.Data_Pr = objPlanRecProdInfo.Data_Pr
End If
If objPlanRecProdInfo.IsColumnNull(objPlanRecProdInfo.ColumnNames.Valor_Pr) Then
Me.SetColumnNull(objPlanRecProdInfo.ColumnNames.Valor_Pr)
Else
Me.Valor_Pr = objPlanRecProdInfo.Valor_Pr
End If
If objPlanRecProdInfo.IsColumnNull(objPlanRecProdInfo.ColumnNames.ValorReaj_Pr) Then
Me.SetColumnNull(objPlanRecProdInfo.ColumnNames.ValorReaj_Pr)
Else
Me.ValorReaj_Pr = objPlanRecProdInfo.ValorReaj_Pr
End If
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Faz a inserção de um objeto tipado dentro da entidade
''' </summary>
''' <param name="objPlanRecProdInfo">Objeto que será validado</param>
''' <remarks>-</remarks>
Public Sub Insert(ByVal objPlanRecProdInfo As PlanRecProdInfo)
' Only the not-null check runs here. The write itself is left to the base Insert, and this method
' does not touch the loaded rows.
Try
Me.ValidaDados(objPlanRecProdInfo)
MyBase.Insert(objPlanRecProdInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Faz a Alteração de um objeto tipado dentro da entidade
''' </summary>
''' <param name="objPlanRecProdInfo">Objeto que será validado</param>
''' <remarks>-</remarks>
Public Sub Alter(ByVal objPlanRecProdInfo As PlanRecProdInfo)
' Same path as Insert: the not-null check, then the base Alter with the same info.
Try
Me.ValidaDados(objPlanRecProdInfo)
MyBase.Alter(objPlanRecProdInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Exclui um registro do banco de dados
''' </summary>
''' <remarks>Faz a exclusão dos dados através da chave primária da tabela</remarks>
Public Sub Delete(ByVal Contrato_pr As Integer, ByVal DtVen_Pr As DateTime, ByVal Empresa_pr As Short, ByVal Mes_pr As DateTime, ByVal Obra_pr As String, ByVal Parcela_pr As Short, ByVal Plano_pr As String, ByVal Prod_pr As Integer, ByVal TipoParc_Pr As String, ByVal Venda_pr As Integer)
' Copies the ten keys into a new PlanRecProdInfo and hands it to the other Delete overload, so
' both overloads share one path. The non-key columns of that info are left unset.
Try
'Valida para delete
Me.ValidaDELETE(Contrato_pr, DtVen_Pr, Empresa_pr, Mes_pr, Obra_pr, Parcela_pr, Plano_pr, Prod_pr, TipoParc_Pr, Venda_pr)
Dim PlanRecProdInfoDelete As New PlanRecProdInfo
PlanRecProdInfoDelete.Empresa_pr = Empresa_pr
PlanRecProdInfoDelete.Obra_pr = Obra_pr
PlanRecProdInfoDelete.Mes_pr = Mes_pr
PlanRecProdInfoDelete.Prod_pr = Prod_pr
PlanRecProdInfoDelete.Contrato_pr = Contrato_pr
PlanRecProdInfoDelete.Venda_pr = Venda_pr
PlanRecProdInfoDelete.DtVen_Pr = DtVen_Pr
PlanRecProdInfoDelete.Plano_pr = Plano_pr
PlanRecProdInfoDelete.TipoParc_Pr = TipoParc_Pr
PlanRecProdInfoDelete.Parcela_pr = Parcela_pr
Me.Delete(PlanRecProdInfoDelete)
Catch ex As Exception
Throw
End Try
End Sub
''' <summary>
''' Exclui um registro do banco de dados
''' </summary>
''' <param name = "objPlanRecProdInfo">Linha a ser deletada</param>
''' <remarks>Faz a exclusão dos dados através da chave primária da tabela</remarks>
Public Sub Delete(ByVal objPlanRecProdInfo As PlanRecProdInfo)
Dim objPlanRecProd As New PlanRecProd()
' The base Delete runs first. The loaded rows are then brought in step only when RowCount is
' nonzero.
Try
'Valida para delet
Me.ValidaDELETE(objPlanRecProdInfo.Contrato_pr , objPlanRecProdInfo.DtVen_Pr , objPlanRecProdInfo.Empresa_pr , objPlanRecProdInfo.Mes_pr , objPlanRecProdInfo.Obra_pr , objPlanRecProdInfo.Parcela_pr , objPlanRecProdInfo.Plano_pr , objPlanRecProdInfo.Prod_pr , objPlanRecProdInfo.TipoParc_Pr , objPlanRecProdInfo.Venda_pr )
'Deleta efetivamente o objeto
MyBase.Delete(objPlanRecProdInfo)
'Efetua a exclusão dos dados da tabela.
If Me.RowCount <> 0 Then
' Position and filter are saved before FindByPrimaryKey moves the view, and restored afterwards,
' so the caller's current row and filter come back after the local delete.
Me.ArmazenarPosicaoEFiltro()
' The search uses a new info that holds only the ten keys copied from the argument.
Dim objPlanRecProdInfoDelete As New PlanRecProdInfo
objPlanRecProdInfoDelete.Empresa_pr = objPlanRecProdInfo.Empresa_pr
objPlanRecProdInfoDelete.Obra_pr = objPlanRecProdInfo.Obra_pr
objPlanRecProdInfoDelete.Mes_pr = objPlanRecProdInfo.Mes_pr
objPlanRecProdInfoDelete.Prod_pr = objPlanRecProdInfo.Prod_pr
objPlanRecProdInfoDelete.Contrato_pr = objPlanRecProdInfo.Contrato_pr
objPlanRecProdInfoDelete.Venda_pr = objPlanRecProdInfo.Venda_pr
objPlanRecProdInfoDelete.DtVen_Pr = objPlanRecProdInfo.DtVen_Pr
objPlanRecProdInfoDelete.Plano_pr = objPlanRecProdInfo.Plano_pr
objPlanRecProdInfoDelete.TipoParc_Pr = objPlanRecProdInfo.TipoParc_Pr
objPlanRecProdInfoDelete.Parcela_pr = objPlanRecProdInfo.Parcela_pr
Me.FindByPrimaryKey(objPlanRecProdInfoDelete)
' EOF means the key is not among the loaded rows, and nothing is removed locally.
If Me.DefaultView.EOF = False Then
	' adAffectCurrent limits both the view delete and AcceptChanges to the row FindByPrimaryKey
	' made current.
	Me.DefaultView.Delete(adAffectCurrent)
	Me.AcceptChanges(adAffectCurrent)
End If
Me.RestaurarPosicaoFiltro()
End If
Catch ex As Exception
Throw
End Try
End Sub

#End Region

#Region "Métodos Públicos"
''' <summary>
''' Retorna um objeto com os dados do registro corrente
''' </summary>
Public Function GetInfoData() As PlanRecProdInfo
' The values go into a new PlanRecProdInfo, so the caller receives a separate object rather than a
' view onto the entity's row.
Dim objPlanRecProdInfo As New PlanRecProdInfo()
With objPlanRecProdInfo
' A view with no current row, at BOF or EOF, returns a default-valued info
' without reading any column.
If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
.Empresa_pr = Me.Empresa_pr
.Obra_pr = Me.Obra_pr
.Mes_pr = Me.Mes_pr
.Prod_pr = Me.Prod_pr
.Contrato_pr = Me.Contrato_pr
.Venda_pr = Me.Venda_pr
.DtVen_Pr = Me.DtVen_Pr
.Plano_pr = Me.Plano_pr
.TipoParc_Pr = Me.TipoParc_Pr
.Parcela_pr = Me.Parcela_pr
' The three optional columns are copied only when not null, so a null column leaves the info's
' default in place. The string literals equal the ColumnNames constants.
If Not Me.IsColumnNull("Data_Pr") Then
	.Data_Pr = Me.Data_Pr
End If
If Not Me.IsColumnNull("Valor_Pr") Then
	.Valor_Pr = Me.Valor_Pr
End If
If Not Me.IsColumnNull("ValorReaj_Pr") Then
	.ValorReaj_Pr = Me.ValorReaj_Pr
End If
End If
End With
Return objPlanRecProdInfo
End Function

#End Region

End Class
