' Maps the Ctrlic table onto a data-access entity. It loads rows by SQL, exposes the four columns
' (Term, Log, Hor, LibLic) as typed and string properties over the current row, and builds the
' insert, update and delete commands that the base class runs. Rows are keyed by Log and Term, and
' AddNew, Insert and Alter check that Term, Log and Hor are set before changing data. The nested
' Where, Aggregate and Joins builders register their conditions on the base entity's shared Query
' object, and each caches the item it hands out until its reset or clear method runs. Parameters
' supplies ADODB parameter definitions whose names, minus the "@", double as column names in the
' generated SQL.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Imports UAUADODB


Public MustInherit Class _Ctrlic
     Inherits Talledex.UAU.DAL.SqlClientEntity

Public Sub New()
' Every SQL statement built in this class reads the table name from QuerySource, so this value
' must be set before any load or command generation.
Me.QuerySource = "Ctrlic"
End Sub

Public Overrides Sub AddNew()
MyBase.AddNew()
End Sub

Public Function LoadAll() As Boolean
Dim params As ListDictionary = Nothing
' Passes a Nothing parameter list, so the query runs with no declarations and selects every row in
' the table; the Boolean result comes straight from LoadFromSql.
Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
End Function

Public Overridable Function LoadByPrimaryKey(ByVal Log As String, ByVal Term As String) As Boolean
Dim params As ListDictionary = New ListDictionary()
Dim strWhere As String = ""
' Values are added as Term then Log, and the text from CriaDeclaracaoParametros declares them
' ahead of the SELECT, so the statement is sent as one batch.
params.Add(_Ctrlic.Parameters.Term, Term)
params.Add(_Ctrlic.Parameters.Log, Log)
Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
' The key condition text comes from the base class and is joined to the statement only on the next
' line; the strWhere concatenated above is still empty at that point.
strWhere = MyBase.GetWherePrimaryKey()
Return MyBase.LoadFromSql(strSql & strWhere, params, CommandTypeEnum.adCmdText)
End Function

#Region "Where Clause"
''' <summary>
''' Builds WHERE filters on the entity's Query. Each column property hands out one WhereParameter
''' per column, registered once, until WhereClauseReset drops them.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class WhereClause

    Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
        Me._entity = entity
    End Sub
    
    ''' <summary>
    ''' Created on first use and then reused. Its properties build and register a new WhereParameter
    ''' on every read, so repeated access should go through the cached column properties of
    ''' WhereClause.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffWhereParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property

    Private _tearOff As TearOffWhereParameter

<System.Runtime.InteropServices.ComVisible(False)>
Public class TearOffWhereParameter

    Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
    End Sub
    

Public ReadOnly Property Term() As Talledex.UAU.DAL.WhereParameter
Get
' Builds an equality filter on the column and adds it to the entity's Query under the entity's
' QuerySource. It is returned so the caller can configure it further.
Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Term, Parameters.Term, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
Return where
End Get
End Property

Public ReadOnly Property Log() As Talledex.UAU.DAL.WhereParameter
Get
Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Log, Parameters.Log, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
Return where
End Get
End Property

Public ReadOnly Property Hor() As Talledex.UAU.DAL.WhereParameter
Get
Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Hor, Parameters.Hor, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
Return where
End Get
End Property

Public ReadOnly Property LibLic() As Talledex.UAU.DAL.WhereParameter
Get
Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.LibLic, Parameters.LibLic, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
Return where
End Get
End Property


     Private _clause as WhereClause
    End Class

''' <summary>
''' Caching in _Term_W means that reading Where.Term twice yields the same parameter and adds only
''' one condition to the Query; Log, Hor and LibLic follow the same pattern.
''' </summary>
Public ReadOnly Property Term() As Talledex.UAU.DAL.WhereParameter 
Get
If _Term_W Is Nothing Then
	_Term_W = TearOff.Term
End If
Return _Term_W
End Get
End Property

Private _Term_W As Talledex.UAU.DAL.WhereParameter = Nothing
Public ReadOnly Property Log() As Talledex.UAU.DAL.WhereParameter 
Get
If _Log_W Is Nothing Then
	_Log_W = TearOff.Log
End If
Return _Log_W
End Get
End Property

Private _Log_W As Talledex.UAU.DAL.WhereParameter = Nothing
Public ReadOnly Property Hor() As Talledex.UAU.DAL.WhereParameter 
Get
If _Hor_W Is Nothing Then
	_Hor_W = TearOff.Hor
End If
Return _Hor_W
End Get
End Property

Private _Hor_W As Talledex.UAU.DAL.WhereParameter = Nothing
Public ReadOnly Property LibLic() As Talledex.UAU.DAL.WhereParameter 
Get
If _LibLic_W Is Nothing Then
	_LibLic_W = TearOff.LibLic
End If
Return _LibLic_W
End Get
End Property

Private _LibLic_W As Talledex.UAU.DAL.WhereParameter = Nothing

''' <summary>
''' After the four caches are cleared, the next read of a column property creates and registers a
''' fresh parameter, and FlushWhereParameters clears what the Query held before.
''' </summary>
Public Sub WhereClauseReset()

_Term_W = Nothing
_Log_W = Nothing
_Hor_W = Nothing
_LibLic_W = Nothing
Me._entity.Query.FlushWhereParameters()

End Sub

    Private _entity As Talledex.UAU.DAL.BusinessEntity
End Class	

''' <summary>
''' Lazily creates one WhereClause per entity, so its cached parameters survive across reads of
''' Where.
''' </summary>
Public ReadOnly Property Where() As WhereClause
    Get
        If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
        End If

        Return _whereClause
    End Get
End Property

Private _whereClause As WhereClause = Nothing

''' <summary>
''' Mirrors WhereClause for aggregate columns. Its parameters go to AddAggregateParameter without
''' the QuerySource argument that the where filters pass.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class AggregateClause

    Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

    Private _tearOff As TearOffAggregateParameter

<System.Runtime.InteropServices.ComVisible(False)>
Public Class TearOffAggregateParameter

    Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
    End Sub

Public ReadOnly Property Term() As Talledex.UAU.DAL.AggregateParameter
Get
' Each read of this property creates and registers another AggregateParameter.
' AggregateClause.Term caches the first one so that repeated use does not add more.
Dim aggregate As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Term, Parameters.Term)
Me._clause._entity.Query.AddAggregateParameter(aggregate)
Return aggregate
End Get
End Property

Public ReadOnly Property Log() As Talledex.UAU.DAL.AggregateParameter
Get
Dim aggregate As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Log, Parameters.Log)
Me._clause._entity.Query.AddAggregateParameter(aggregate)
Return aggregate
End Get
End Property

Public ReadOnly Property Hor() As Talledex.UAU.DAL.AggregateParameter
Get
Dim aggregate As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Hor, Parameters.Hor)
Me._clause._entity.Query.AddAggregateParameter(aggregate)
Return aggregate
End Get
End Property

Public ReadOnly Property LibLic() As Talledex.UAU.DAL.AggregateParameter
Get
Dim aggregate As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.LibLic, Parameters.LibLic)
Me._clause._entity.Query.AddAggregateParameter(aggregate)
Return aggregate
End Get
End Property

     Private _clause As AggregateClause
    End Class

''' <summary>
''' Uses _Term_W, an aggregate field here and separate from the where cache of the same name, so the
''' column is added to the Query once until AggregateClauseReset runs.
''' </summary>
Public ReadOnly Property Term() As Talledex.UAU.DAL.AggregateParameter
Get
If _Term_W Is Nothing Then
	_Term_W = TearOff.Term
End If
Return _Term_W
End Get
End Property

Private _Term_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Public ReadOnly Property Log() As Talledex.UAU.DAL.AggregateParameter
Get
If _Log_W Is Nothing Then
	_Log_W = TearOff.Log
End If
Return _Log_W
End Get
End Property

Private _Log_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Public ReadOnly Property Hor() As Talledex.UAU.DAL.AggregateParameter
Get
If _Hor_W Is Nothing Then
	_Hor_W = TearOff.Hor
End If
Return _Hor_W
End Get
End Property

Private _Hor_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Public ReadOnly Property LibLic() As Talledex.UAU.DAL.AggregateParameter
Get
If _LibLic_W Is Nothing Then
	_LibLic_W = TearOff.LibLic
End If
Return _LibLic_W
End Get
End Property

Private _LibLic_W As Talledex.UAU.DAL.AggregateParameter = Nothing

''' <summary>
''' Drops the cached aggregate parameters and flushes them from the Query, so the next column read
''' starts a new aggregate list.
''' </summary>
Public Sub AggregateClauseReset()

_Term_W = Nothing
_Log_W = Nothing
_Hor_W = Nothing
_LibLic_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

    Private _entity As Talledex.UAU.DAL.BusinessEntity
End Class

''' <summary>
''' Created on first access and kept for the entity's lifetime, as with Where.
''' </summary>
Public ReadOnly Property Aggregate() As [AggregateClause]
    Get
        If _aggregateClause Is Nothing Then
            _aggregateClause = New [AggregateClause](Me)
        End If

        Return _aggregateClause
    End Get
End Property

Private _aggregateClause As [AggregateClause] = Nothing
#End Region	


Protected Overrides Function GetInsertCommand() as UAUADODB.Command
' CreateParameters always appends all four columns, so both builders are non-empty and trimming
' their last character removes only the trailing comma.
Dim cmd as UAUADODB.Command = new UAUADODB.Command()
Dim colNames As New System.Text.StringBuilder
Dim colValues As New System.Text.StringBuilder
cmd.CommandType = CommandTypeEnum.adCmdText
Me.CreateParameters(cmd)

' Each column name is the parameter name with "@" removed, wrapped in brackets. Each column also
' adds one "?" placeholder, so values bind by position in parameter order.
For Each parameter As Parameter In cmd.Parameters
  	colNames.Append("[")
  	colNames.Append(parameter.Name.Replace("@", ""))
  	colNames.Append("],")
  	colValues.Append("?,")
Next
' With the four parameters the text becomes INSERT INTO [Ctrlic] ([Term],[Log],[Hor],[LibLic])
' VALUES (?,?,?,?).
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colNames.ToString(0, colNames.Length - 1), colValues.ToString(0, colValues.Length - 1))
Return cmd
End Function

Protected Overrides Function GetUpdateCommand() as UAUADODB.Command 
Dim cmd as UAUADODB.Command = New UAUADODB.Command()
cmd.CommandType = CommandTypeEnum.adCmdText
Me.CreateParameters(cmd)
 	' The base class builds the UPDATE text from the same four parameters, in the same order the
 	' insert uses.
 	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
Return cmd
End Function

Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
        Dim where As New System.Text.StringBuilder
Dim cmd as UAUADODB.Command = New UAUADODB.Command()
cmd.CommandType = CommandTypeEnum.adCmdText
' Only the two key parameters are attached, as Term then Log, and these are what
' CriaDeclaracaoParametros declares on the next line.
cmd.Parameters.Append(Parameters.Term)
cmd.Parameters.Append(Parameters.Log)
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
 	' The WHERE text comes from GetWherePrimaryKey, and the declarations plus the DELETE run as
 	' one text command.
 	cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
Return cmd
End Function

'/// <summary>
'/// This method exists as a convenience to minimize the code so that other
'/// developers do not have to change their code by using this line of code.
'/// </summary>
'/// <param name="cmd"></param>
Private Sub CreateParameters(cmd as UAUADODB.Command)
' The order here fixes the column order of the insert and the positions of its "?" placeholders.
cmd.Parameters.Append(_Ctrlic.Parameters.Term)
cmd.Parameters.Append(_Ctrlic.Parameters.Log)
cmd.Parameters.Append(_Ctrlic.Parameters.Hor)
cmd.Parameters.Append(_Ctrlic.Parameters.LibLic)
End Sub

Protected Overrides Function GetPrimaryKeyFields() as String()
    ' Declares Log and Term together as the composite key for the base class's key-based
    ' operations.
    Return New String() {ColumnNames.Log, ColumnNames.Term}
End Function

'---- Mover o cursor para a posicao especificada
Public Sub Item(ByVal Index As Integer)

' Past the end, the cursor stops on the last row. For example, with RowCount 5 and Index 9 the
' loop runs for inc 0 to 3, which is four MoveNext calls from the first row to the fifth. With no
' rows the loop body does not run.
If Index >= Me.RowCount Then
Me.Rewind() ' No caso de posição > Total de registros move cursor pro último registro
For inc As Integer = 0 To Me.RowCount - 2
Me.MoveNext()
Next inc
ElseIf Index <= 0 Then
' Zero and negative indexes both leave the cursor on the first row.
Me.Rewind()
Else
Me.Rewind()
' Index is zero-based: Index 2 moves twice from the first row and lands on the third.
For inc As Integer = 0 To Index - 1
Me.MoveNext()
Next inc
End If
End Sub

Public ReadOnly Property Joins() As JoinsProxy
Get
If _joins Is Nothing Then
_joins = New JoinsProxy()
' The proxy is registered with the Query only once, when first created, so every later use of
' Joins reaches that same registered list.
MyBase.Query.SetJoins(_joins)
End If
Return _joins
End Get
End Property

Private _joins As JoinsProxy = Nothing


''' <summary>
''' Valida entrada de dados para os metodos AddNew, Insert e Alter
''' </summary>
Private Sub ValidaDados(ByVal objCtrlicInfo As CtrlicInfo)

Try
ValidaDadosNotNull(objCtrlicInfo)
Catch generatedExceptionName As Exception
' A bare Throw rethrows the same exception with its stack trace, so callers see the validation
' exception unchanged.
Throw
End Try
End Sub

''' <summary>
''' Valida entrada de dados para o metodo DELETE
''' </summary>
Private Sub ValidaDELETE(ByVal Log As String, ByVal Term As String)

End Sub

''' <summary>
''' Valida entrada de dados nao deve conter valores nulo
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCtrlicInfo As CtrlicInfo)
Dim strCampoNulo As String = ""
Try
' Names of missing fields accumulate with a trailing comma; for example, Term and Hor unset give
' "Term,Hor,", which is passed to ExceptionValoresInvalidos.
If objCtrlicInfo.Term Is Nothing Then
strCampoNulo = strCampoNulo & "Term,"
End If
If objCtrlicInfo.Log Is Nothing Then
strCampoNulo = strCampoNulo & "Log,"
End If
' Hor is a DateTime and cannot be Nothing, so it counts as missing when it equals the fixed time
' value produced here.
If objCtrlicInfo.Hor = CDate("#12:00:00 AM#") Then
strCampoNulo = strCampoNulo & "Hor,"
End If
If strCampoNulo <> "" Then
Throw New ExceptionValoresInvalidos("", strCampoNulo)
End If
Catch generatedExceptionName As Exception
Throw
End Try
End Sub

' Adiciona um registro novo com base nos campos do objeto
Public Overloads Sub AddNew(ByVal objCtrlicInfo As CtrlicInfo)

Try
ValidaDados(objCtrlicInfo)
' With rows loaded, FindByPrimaryKey positions the view by Log and Term. If nothing matches, the
' view is at EOF and a new row is added; otherwise the matched row is overwritten below.
If Not (MyBase.RowCount = 0) Then
Me.FindByPrimaryKey(objCtrlicInfo)
If (Me.DefaultView.EOF = True) Then
	MyBase.AddNew()
End If
Else
' With no rows loaded, a new row is added without searching.
MyBase.AddNew()
End If

' These assignments write into whichever row is current, either the new one or the matched one.
Term = objCtrlicInfo.Term
Log = objCtrlicInfo.Log
Hor = objCtrlicInfo.Hor
' A null LibLic on the source object becomes a null column here rather than False.
If (objCtrlicInfo.IsColumnNull(objCtrlicInfo.ColumnNames.LibLic)) Then
			SetColumnNull(objCtrlicInfo.ColumnNames.LibLic)
Else
			LibLic = objCtrlicInfo.LibLic
End If

Catch generatedExceptionName As Exception
Throw
End Try
End Sub


' Adiciona um novo registro na lista
Public Sub Insert(ByVal objCtrlicInfo As CtrlicInfo)
Try
ValidaDados(objCtrlicInfo)
' Validation runs first, so a missing Term, Log or Hor throws before the base Insert is called.
MyBase.Insert(objCtrlicInfo)
Catch generatedExceptionName As Exception
Throw
End Try
End Sub

' Altera um registro já existente com base nos dados do objeto DAO 
Public Sub Alter(ByVal objCtrlicInfo As CtrlicInfo)
Try
ValidaDados(objCtrlicInfo)
' Runs the same validation as Insert before calling the base Alter.
MyBase.Alter(objCtrlicInfo)
Catch generatedExceptionName As Exception
Throw
End Try
End Sub

' Deleta um registro com base Log e Term
Public Sub Delete(ByVal Log As String, ByVal Term As String)
Try
ValidaDELETE(Log, Term)
Dim objCtrlicInfo As New CtrlicInfo
objCtrlicInfo.Term = Term
objCtrlicInfo.Log = Log
' Builds an info object holding only the key, so the object overload does the work.
Me.Delete(objCtrlicInfo)
Catch generatedExceptionName As Exception
Throw
End Try
End Sub

' Deleta um registro com base nos dados do objeto DAO
Public Sub Delete(ByVal objCtrlicInfo As CtrlicInfo)
Dim objCtrlic As New Ctrlic
Try
ValidaDELETE(objCtrlicInfo.Log, objCtrlicInfo.Term)
' The base Delete runs first; the steps below only remove the matching row from the rows held in
' memory.
MyBase.Delete(objCtrlicInfo)

If Not (MyBase.RowCount = 0) Then
' Position and filter are stored before the key search repositions the view, and they are restored
' afterwards whether or not a row was found.
MyBase.ArmazenarPosicaoEFiltro()
Dim objInfoChavePrimaria As New CtrlicInfo()
objInfoChavePrimaria.Term = objCtrlicInfo.Term
objInfoChavePrimaria.Log = objCtrlicInfo.Log
MyBase.FindByPrimaryKey(objInfoChavePrimaria)

If Not (Me.DefaultView.EOF) Then
	' If the key is not among the loaded rows the view is at EOF and nothing is removed locally.
	Me.DefaultView.Delete()
	Me.AcceptChanges()
End If
MyBase.RestaurarPosicaoFiltro()
End If
Catch generatedExceptionName As Exception
Throw
End Try
End Sub


' Obtem um objeto com os dados da coleçao
Public Function GetInfoData() As CtrlicInfo
Dim objCtrlicInfo As New CtrlicInfo()
' A default object with unset fields comes back when EOF or BOF is true, meaning there
' is no current row.
If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
objCtrlicInfo.Term = Term
objCtrlicInfo.Log = Log
objCtrlicInfo.Hor = Hor
' LibLic is copied only when the column is not null, so a null column leaves the object's LibLic
' at its default.
If Not IsColumnNull("LibLic") Then
objCtrlicInfo.LibLic = LibLic
End If
End If
Return objCtrlicInfo
End Function

<System.Runtime.InteropServices.ComVisible(False)>
Public Class Parameters

Public Shared ReadOnly Property Term() As UAUADODB.Parameter
Get
' Each read calls CriaADODBAParameter again rather than returning a stored object. The name minus
' "@" serves as the column name in the insert and join code. Term is a 50-character varchar and
' Log a 900-character varchar.
Return UAUADODBUtil.CriaADODBAParameter("@Term", SqlDbType.VarChar, 50)
End Get
End Property
Public Shared ReadOnly Property Log() As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@Log", SqlDbType.VarChar, 900)
End Get
End Property
Public Shared ReadOnly Property Hor() As UAUADODB.Parameter
Get
' Size 0 is passed for the fixed-size DateTime and Bit types.
Return UAUADODBUtil.CriaADODBAParameter("@Hor", SqlDbType.DateTime, 0)
End Get
End Property
Public Shared ReadOnly Property LibLic() As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@LibLic", SqlDbType.Bit, 0)
End Get
End Property

End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public CLass ColumnNames
''' <summary>
''' These constants are the column names used for field access, null checks and join condition keys.
''' </summary>
Public Const Term As String = "Term"
Public Const Log As String = "Log"
Public Const Hor As String = "Hor"
Public Const LibLic As String = "LibLic"
End Class
''' <summary>
''' Exposes the ColumnNames constants as instance properties for COM clients.
''' </summary>
<Microsoft.VisualBasic.ComClass()> _
Public Class CtrlicColumnNames 

Public ReadOnly Property Term() As String
Get
Return ColumnNames.Term
End Get
End Property

Public ReadOnly Property Log() As String
Get
Return ColumnNames.Log
End Get
End Property

Public ReadOnly Property Hor() As String
Get
Return ColumnNames.Hor
End Get
End Property

Public ReadOnly Property LibLic() As String
Get
Return ColumnNames.LibLic
End Get
End Property



End Class


Private _nc As CtrlicColumnNames

''' <summary>
''' Usado devido a nao herança de interfaces no visual basic 6.0
''' </summary>
Public Function ColumnNamesCOM() As CtrlicColumnNames
' One instance is created on the first call and reused afterwards.
If _nc Is Nothing Then
_nc = New CtrlicColumnNames
End If
Return _nc
End Function

''' <summary>
''' Holds one Field slot per column, which is passed with the column name to the base GetField
''' whenever a typed property reads or writes the current row.
''' </summary>
Private class MyFields


Private _Term As UAUADODB.Field
Public Property Term As UAUADODB.Field
Get
Return Me._Term
End Get
Set
Me._Term = value
End Set
End Property
Private _Log As UAUADODB.Field
Public Property Log As UAUADODB.Field
Get
Return Me._Log
End Get
Set
Me._Log = value
End Set
End Property
Private _Hor As UAUADODB.Field
Public Property Hor As UAUADODB.Field
Get
Return Me._Hor
End Get
Set
Me._Hor = value
End Set
End Property
Private _LibLic As UAUADODB.Field
Public Property LibLic As UAUADODB.Field
Get
Return Me._LibLic
End Get
Set
Me._LibLic = value
End Set
End Property

End Class

Private fields As MyFields = new MyFields()

Public Overridable Property Term As String
Get
' Reads and writes go to the current row through GetField, so these properties need a row
' positioned by a load, AddNew or cursor move.
Return MyBase.GetString(MyBase.GetField(fields.Term, ColumnNames.Term))
End Get
Set
MyBase.SetString(MyBase.GetField(fields.Term, ColumnNames.Term), value)
End Set
End Property

Public Overridable Property Log As String
Get
Return MyBase.GetString(MyBase.GetField(fields.Log, ColumnNames.Log))
End Get
Set
MyBase.SetString(MyBase.GetField(fields.Log, ColumnNames.Log), value)
End Set
End Property

Public Overridable Property Hor As DateTime
Get
Return MyBase.GetDateTime(MyBase.GetField(fields.Hor, ColumnNames.Hor))
End Get
Set
MyBase.SetDateTime(MyBase.GetField(fields.Hor, ColumnNames.Hor), value)
End Set
End Property

Public Overridable Property LibLic As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.LibLic, ColumnNames.LibLic))
End Get
Set
MyBase.SetBoolean(MyBase.GetField(fields.LibLic, ColumnNames.LibLic), value)
End Set
End Property


''' <summary>
''' The string forms treat the empty string and a null column as the same thing. Reading a null
''' gives String.Empty, and assigning String.Empty stores null.
''' </summary>
Public Overridable Property s_Term As String
Get
If MyBase.IsColumnNull(ColumnNames.Term) Then
	Return String.Empty
Else
     Return MyBase.GetStringAsString(MyBase.GetField(fields.Term, ColumnNames.Term))
End If
End Get
Set
If [String].Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Term)
Else
	Me.Term = MyBase.SetStringAsString(value)
End If
End Set
End Property

Public Overridable Property s_Log As String
Get
If MyBase.IsColumnNull(ColumnNames.Log) Then
	Return String.Empty
Else
     Return MyBase.GetStringAsString(MyBase.GetField(fields.Log, ColumnNames.Log))
End If
End Get
Set
If [String].Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Log)
Else
	Me.Log = MyBase.SetStringAsString(value)
End If
End Set
End Property

Public Overridable Property s_Hor As String
Get
If MyBase.IsColumnNull(ColumnNames.Hor) Then
	Return String.Empty
Else
     Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Hor, ColumnNames.Hor))
End If
End Get
Set
If [String].Empty = value Then
	MyBase.SetColumnNull(ColumnNames.Hor)
Else
	' Non-empty text is converted by SetDateTimeAsString and stored through the typed Hor
	' property.
	Me.Hor = MyBase.SetDateTimeAsString(value)
End If
End Set
End Property

Public Overridable Property s_LibLic As String
Get
If MyBase.IsColumnNull(ColumnNames.LibLic) Then
	Return String.Empty
Else
     Return MyBase.GetBooleanAsString(MyBase.GetField(fields.LibLic, ColumnNames.LibLic))
End If
End Get
Set
If [String].Empty = value Then
	MyBase.SetColumnNull(ColumnNames.LibLic)
Else
	' Non-empty text is converted by SetBooleanAsString and stored through the typed LibLic
	' property.
	Me.LibLic = MyBase.SetBooleanAsString(value)
End If
End Set
End Property


''' <summary>
''' Wraps one JoinParameter from the Query's join list. JoinsProxy creates a new wrapper on each
''' lookup, but conditions are found by key in the shared JoinParameter, so repeated lookups return
''' the same condition.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause

Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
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

Private _tearOff As TearOffJoinParameter

Public Sub AddResultColumn(ByVal ColumnName As String)
_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
_joinparameter.ClearResultColumnFromJoinedTable()
End Sub

Protected Sub ClearJoinConditions()
' Clears the shared dictionary and the cached conditions together, so no cached condition outlives
' its removed entry.
_joinparameter.JoinConditions.Clear()
_Term_J = Nothing
_Log_J = Nothing
_Hor_J = Nothing
_LibLic_J = Nothing
End Sub

Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
Dim condition As Talledex.UAU.DAL.JoinCondition
Dim columnName As String
If FromJoinClause Is Nothing Then
' With no source clause, the key is the bare column name. With a source clause aliased X and
' parameter @Log, the key is "[X].[Log]". An existing condition under that key is returned instead
' of a duplicate.
columnName = ColumnParameter.Name.Replace("@", "")
Else
columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If
If _joinparameter.JoinConditions.ContainsKey(columnName) Then
condition = _joinparameter.JoinConditions(columnName)
Else
' The new condition compares with the given Operand, which defaults to Equal.
condition = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
_joinparameter.AddJoinCondition(condition)
End If
Return condition
End Function

<System.Runtime.InteropServices.ComVisible(False)>
Public Class TearOffJoinParameter

Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
Me._clause = clause
End Sub

Public ReadOnly Property Term() As Talledex.UAU.DAL.JoinCondition
Get
Dim condition As Talledex.UAU.DAL.JoinCondition
' The condition is keyed by the bare column name and tagged with the table "Ctrlic"; a second read
' finds this entry and returns it rather than adding another.
If _clause.JoinConditions.ContainsKey(ColumnNames.Term) Then
	condition = _clause.JoinConditions(ColumnNames.Term)
Else
	condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Term, Parameters.Term, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Ctrlic")
	_clause.AddJoinCondition(condition)
End If
Return condition
End Get
End Property

Public ReadOnly Property Log() As Talledex.UAU.DAL.JoinCondition
Get
Dim condition As Talledex.UAU.DAL.JoinCondition
If _clause.JoinConditions.ContainsKey(ColumnNames.Log) Then
	condition = _clause.JoinConditions(ColumnNames.Log)
Else
	condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Log, Parameters.Log, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Ctrlic")
	_clause.AddJoinCondition(condition)
End If
Return condition
End Get
End Property

Public ReadOnly Property Hor() As Talledex.UAU.DAL.JoinCondition
Get
Dim condition As Talledex.UAU.DAL.JoinCondition
If _clause.JoinConditions.ContainsKey(ColumnNames.Hor) Then
	condition = _clause.JoinConditions(ColumnNames.Hor)
Else
	condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Hor, Parameters.Hor, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Ctrlic")
	_clause.AddJoinCondition(condition)
End If
Return condition
End Get
End Property

Public ReadOnly Property LibLic() As Talledex.UAU.DAL.JoinCondition
Get
Dim condition As Talledex.UAU.DAL.JoinCondition
If _clause.JoinConditions.ContainsKey(ColumnNames.LibLic) Then
	condition = _clause.JoinConditions(ColumnNames.LibLic)
Else
	condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.LibLic, Parameters.LibLic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Ctrlic")
	_clause.AddJoinCondition(condition)
End If
Return condition
End Get
End Property

Private _clause As Talledex.UAU.DAL.JoinParameter
End Class

''' <summary>
''' The per-instance cache only saves a dictionary lookup, since TearOff already returns the
''' existing condition.
''' </summary>
Public ReadOnly Property Term() As Talledex.UAU.DAL.JoinCondition
Get
If _Term_J Is Nothing Then
	_Term_J = TearOff.Term
End If
Return _Term_J
End Get
End Property

Private _Term_J As Talledex.UAU.DAL.JoinCondition = Nothing
Public ReadOnly Property Log() As Talledex.UAU.DAL.JoinCondition
Get
If _Log_J Is Nothing Then
	_Log_J = TearOff.Log
End If
Return _Log_J
End Get
End Property

Private _Log_J As Talledex.UAU.DAL.JoinCondition = Nothing
Public ReadOnly Property Hor() As Talledex.UAU.DAL.JoinCondition
Get
If _Hor_J Is Nothing Then
	_Hor_J = TearOff.Hor
End If
Return _Hor_J
End Get
End Property

Private _Hor_J As Talledex.UAU.DAL.JoinCondition = Nothing
Public ReadOnly Property LibLic() As Talledex.UAU.DAL.JoinCondition
Get
If _LibLic_J Is Nothing Then
	_LibLic_J = TearOff.LibLic
End If
Return _LibLic_J
End Get
End Property

Private _LibLic_J As Talledex.UAU.DAL.JoinCondition = Nothing

Private _joinparameter As Talledex.UAU.DAL.JoinParameter
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinsProxy
 	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter	

''' <summary>
''' Returns Nothing for an alias that is not in the list, so callers must check before using the
''' clause. Each hit wraps the stored JoinParameter in a fresh JoinClause.
''' </summary>
Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
Get
If (MyBase.Contains(JoinedAlias)) Then
	Return New JoinClause(MyBase.Item(JoinedAlias))
Else 
	Return Nothing
End If
End Get
End Property
End Class
End Class
