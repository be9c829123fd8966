' Maps one database table to a record-set entity: typed and string-formatted column properties,
' ADO commands for insert, update and delete, and loaders for all rows or one row by its
' three-column key. Query building works through nested helper classes. Where, Aggregate and Joins
' each create their clause object once and register conditions on the shared base query as their
' column properties are read. The Info-based AddNew, Insert and Alter run validation before
' touching the record set or calling the base class. Delete removes the row through the base class
' and then from the locally loaded rows. GetInfoData reads the current row back into an Info
' object.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so only a derived class is instantiated. Everything here works on the base entity's
''' recordset, its current row and its Query object.
''' </summary>
Public MustInherit Class _ConfigSPEDPisCofinsDemonstrativoParte
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the INSERT and DELETE
        ' text and every where parameter registered below, so changing it redirects all of them at
        ' once.
        Me.QuerySource = "ConfigSPEDPisCofinsDemonstrativoParte"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
''' <summary>
''' Builds WHERE conditions for this entity. Each column property hands back a WhereParameter that
''' is already registered on the entity's query, so the caller only sets its value or operator.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class WhereClause

    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub

#Region "TearOff's"
''' <summary>
''' Uncached factory: every property read creates a fresh equality WhereParameter and adds it to the
''' query. Reading the same column twice adds two conditions, which is how a caller puts more than
''' one condition on one column.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffWhereParameter

Public Sub New(ByVal clause As WhereClause)
Me._clause = clause
End Sub


Public ReadOnly Property NumCspc_cdemp() As WhereParameter
Get
	' The parameter is registered under the entity's QuerySource before it is returned, so it
	' already takes part in the query even if the caller never stores it.
	Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCspc_cdemp, Parameters.NumCspc_cdemp, WhereParameter.Operand.Equal)
	Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	Return where
End Get
End Property

Public ReadOnly Property CodigoDem_cdemp() As WhereParameter
Get
	Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDem_cdemp, Parameters.CodigoDem_cdemp, WhereParameter.Operand.Equal)
	Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	Return where
End Get
End Property

Public ReadOnly Property Parte_cdemp() As WhereParameter
Get
	Dim where As WhereParameter = New WhereParameter(ColumnNames.Parte_cdemp, Parameters.Parte_cdemp, WhereParameter.Operand.Equal)
	Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	Return where
End Get
End Property

Public ReadOnly Property TipoDemonstrativo_cdemp() As WhereParameter
Get
	Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDemonstrativo_cdemp, Parameters.TipoDemonstrativo_cdemp, WhereParameter.Operand.Equal)
	Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	Return where
End Get
End Property

Public ReadOnly Property UsrCad_cdemp() As WhereParameter
Get
	Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cdemp, Parameters.UsrCad_cdemp, WhereParameter.Operand.Equal)
	Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	Return where
End Get
End Property

Public ReadOnly Property DataCad_cdemp() As WhereParameter
Get
	Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cdemp, Parameters.DataCad_cdemp, WhereParameter.Operand.Equal)
	Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	Return where
End Get
End Property

Public ReadOnly Property TipoLancamento_cdemp() As WhereParameter
Get
	Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLancamento_cdemp, Parameters.TipoLancamento_cdemp, WhereParameter.Operand.Equal)
	Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
	Return where
End Get
End Property


''' <summary>
''' Back-reference to the owning WhereClause, used to reach its private _entity and, through it, the
''' query.
''' </summary>
Private _clause as WhereClause
End Class
#End Region

''' <summary>
''' Created once per WhereClause and reused. The tear-off is stateless apart from its clause
''' reference, so sharing it is harmless.
''' </summary>
Public ReadOnly Property TearOff() As TearOffWhereParameter
Get
If _tearOff Is Nothing Then
	_tearOff = New TearOffWhereParameter(Me)
End If
Return _tearOff
End Get
End Property

''' <summary>
''' Cached access: the first read adds one condition through the tear-off, and later reads return
''' that same object without adding another. Use TearOff directly for a second condition on this
''' column.
''' </summary>
Public ReadOnly Property NumCspc_cdemp() As WhereParameter 
Get
If _NumCspc_cdemp_W Is Nothing Then
	_NumCspc_cdemp_W = TearOff.NumCspc_cdemp
End If
Return _NumCspc_cdemp_W
End Get
End Property

Public ReadOnly Property CodigoDem_cdemp() As WhereParameter 
Get
If _CodigoDem_cdemp_W Is Nothing Then
	_CodigoDem_cdemp_W = TearOff.CodigoDem_cdemp
End If
Return _CodigoDem_cdemp_W
End Get
End Property

Public ReadOnly Property Parte_cdemp() As WhereParameter 
Get
If _Parte_cdemp_W Is Nothing Then
	_Parte_cdemp_W = TearOff.Parte_cdemp
End If
Return _Parte_cdemp_W
End Get
End Property

Public ReadOnly Property TipoDemonstrativo_cdemp() As WhereParameter 
Get
If _TipoDemonstrativo_cdemp_W Is Nothing Then
	_TipoDemonstrativo_cdemp_W = TearOff.TipoDemonstrativo_cdemp
End If
Return _TipoDemonstrativo_cdemp_W
End Get
End Property

Public ReadOnly Property UsrCad_cdemp() As WhereParameter 
Get
If _UsrCad_cdemp_W Is Nothing Then
	_UsrCad_cdemp_W = TearOff.UsrCad_cdemp
End If
Return _UsrCad_cdemp_W
End Get
End Property

Public ReadOnly Property DataCad_cdemp() As WhereParameter 
Get
If _DataCad_cdemp_W Is Nothing Then
	_DataCad_cdemp_W = TearOff.DataCad_cdemp
End If
Return _DataCad_cdemp_W
End Get
End Property

Public ReadOnly Property TipoLancamento_cdemp() As WhereParameter 
Get
If _TipoLancamento_cdemp_W Is Nothing Then
	_TipoLancamento_cdemp_W = TearOff.TipoLancamento_cdemp
End If
Return _TipoLancamento_cdemp_W
End Get
End Property


''' <summary>
''' One cache slot per column. Nothing means no condition on that column has been handed out since
''' the last reset.
''' </summary>
Private _NumCspc_cdemp_W As WhereParameter = Nothing
Private _CodigoDem_cdemp_W As WhereParameter = Nothing
Private _Parte_cdemp_W As WhereParameter = Nothing
Private _TipoDemonstrativo_cdemp_W As WhereParameter = Nothing
Private _UsrCad_cdemp_W As WhereParameter = Nothing
Private _DataCad_cdemp_W As WhereParameter = Nothing
Private _TipoLancamento_cdemp_W As WhereParameter = Nothing

''' <summary>
''' Both halves are needed. Clearing only the caches would leave the old conditions in the query.
''' Flushing only the query would leave the caches returning parameters that are no longer
''' registered, so setting their values would have no effect.
''' </summary>
Public Sub WhereClauseReset()

_NumCspc_cdemp_W = Nothing
_CodigoDem_cdemp_W = Nothing
_Parte_cdemp_W = Nothing
_TipoDemonstrativo_cdemp_W = Nothing
_UsrCad_cdemp_W = Nothing
_DataCad_cdemp_W = Nothing
_TipoLancamento_cdemp_W = Nothing
Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffWhereParameter
End Class	

''' <summary>
''' Lazily creates a single WhereClause bound to this entity. Its cached conditions live as long as
''' this entity unless WhereClauseReset is called.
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
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Mirrors WhereClause for aggregate columns. Cached properties register one AggregateParameter per
''' column, and TearOff registers a new one on every read.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class AggregateClause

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

''' <summary>
''' The first read registers an aggregate on this column, and later reads reuse it. The same pattern
''' repeats for each column below.
''' </summary>
Public ReadOnly Property NumCspc_cdemp() As AggregateParameter
Get
If _NumCspc_cdemp_W Is Nothing Then
	_NumCspc_cdemp_W = TearOff.NumCspc_cdemp
End If
Return _NumCspc_cdemp_W
End Get
End Property

Public ReadOnly Property CodigoDem_cdemp() As AggregateParameter
Get
If _CodigoDem_cdemp_W Is Nothing Then
	_CodigoDem_cdemp_W = TearOff.CodigoDem_cdemp
End If
Return _CodigoDem_cdemp_W
End Get
End Property

Public ReadOnly Property Parte_cdemp() As AggregateParameter
Get
If _Parte_cdemp_W Is Nothing Then
	_Parte_cdemp_W = TearOff.Parte_cdemp
End If
Return _Parte_cdemp_W
End Get
End Property

Public ReadOnly Property TipoDemonstrativo_cdemp() As AggregateParameter
Get
If _TipoDemonstrativo_cdemp_W Is Nothing Then
	_TipoDemonstrativo_cdemp_W = TearOff.TipoDemonstrativo_cdemp
End If
Return _TipoDemonstrativo_cdemp_W
End Get
End Property

Public ReadOnly Property UsrCad_cdemp() As AggregateParameter
Get
If _UsrCad_cdemp_W Is Nothing Then
	_UsrCad_cdemp_W = TearOff.UsrCad_cdemp
End If
Return _UsrCad_cdemp_W
End Get
End Property

Public ReadOnly Property DataCad_cdemp() As AggregateParameter
Get
If _DataCad_cdemp_W Is Nothing Then
	_DataCad_cdemp_W = TearOff.DataCad_cdemp
End If
Return _DataCad_cdemp_W
End Get
End Property

Public ReadOnly Property TipoLancamento_cdemp() As AggregateParameter
Get
If _TipoLancamento_cdemp_W Is Nothing Then
	_TipoLancamento_cdemp_W = TearOff.TipoLancamento_cdemp
End If
Return _TipoLancamento_cdemp_W
End Get
End Property
 		
Private _NumCspc_cdemp_W As AggregateParameter = Nothing
Private _CodigoDem_cdemp_W As AggregateParameter = Nothing
Private _Parte_cdemp_W As AggregateParameter = Nothing
Private _TipoDemonstrativo_cdemp_W As AggregateParameter = Nothing
Private _UsrCad_cdemp_W As AggregateParameter = Nothing
Private _DataCad_cdemp_W As AggregateParameter = Nothing
Private _TipoLancamento_cdemp_W As AggregateParameter = Nothing

''' <summary>
''' Clears the cached aggregates and flushes them from the query together, for the same reason as
''' WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

_NumCspc_cdemp_W = Nothing
_CodigoDem_cdemp_W = Nothing
_Parte_cdemp_W = Nothing
_TipoDemonstrativo_cdemp_W = Nothing
_UsrCad_cdemp_W = Nothing
_DataCad_cdemp_W = Nothing
_TipoLancamento_cdemp_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

#Region "AggregateParameter TearOff's"
''' <summary>
''' Each property creates a new AggregateParameter for its column and adds it to the query on every
''' read.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
Me._clause = clause
End Sub


Public ReadOnly Property NumCspc_cdemp() As AggregateParameter
Get
' Unlike the where tear-off, no query source is passed, so the aggregate is added to the query
' without a table qualifier from this class.
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCspc_cdemp, Parameters.NumCspc_cdemp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where			
End Get
End Property

Public ReadOnly Property CodigoDem_cdemp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDem_cdemp, Parameters.CodigoDem_cdemp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where			
End Get
End Property

Public ReadOnly Property Parte_cdemp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parte_cdemp, Parameters.Parte_cdemp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where			
End Get
End Property

Public ReadOnly Property TipoDemonstrativo_cdemp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDemonstrativo_cdemp, Parameters.TipoDemonstrativo_cdemp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where			
End Get
End Property

Public ReadOnly Property UsrCad_cdemp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cdemp, Parameters.UsrCad_cdemp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where			
End Get
End Property

Public ReadOnly Property DataCad_cdemp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cdemp, Parameters.DataCad_cdemp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where			
End Get
End Property

Public ReadOnly Property TipoLancamento_cdemp() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLancamento_cdemp, Parameters.TipoLancamento_cdemp)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where			
End Get
End Property


Private _clause as AggregateClause
End Class
#End Region	

Private _entity As BusinessEntity
Private _tearOff As TearOffAggregateParameter
End Class	

''' <summary>
''' Lazily creates a single AggregateClause bound to this entity.
''' </summary>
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
''' Builds a positional INSERT. Column names come from the parameter names and values come from "?"
''' placeholders, so the value for each column is bound by its position in the parameter collection.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
Dim strSQL As New System.Text.StringBuilder
Dim strValues As New System.Text.StringBuilder

cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

' Appends the seven column parameters in a fixed order, and the column list below is built in that
' same order.
Me.CreateParameters(cmd)

Dim p As UAUADODB.Parameter
For Each p In cmd.Parameters
' Parameter names carry an "@" prefix, so "@Parte_cdemp" becomes the column "[Parte_cdemp]". The
' column name and parameter name must therefore stay identical apart from the prefix.
strSQL.Append("[" & p.Name.Replace("@", "") & "]" & ",")
strValues.Append("?" & ",")
Next p

' Each builder ends with a trailing comma, and ToString(0, Length - 1) drops it. With seven
' parameters the text becomes "([NumCspc_cdemp],...,[TipoLancamento_cdemp]) VALUES
' (?,?,?,?,?,?,?)". This relies on CreateParameters appending at least one parameter, because a
' zero length would give a negative count.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), _
			strValues.ToString(0, strValues.Length - 1))

Return cmd

End Function	

''' <summary>
''' Reuses the same seven parameters as the insert. The SET and WHERE text is produced by the base
''' class's GetSQLUpdate from that collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

Me.CreateParameters(cmd)

cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

Return cmd

End Function

''' <summary>
''' Binds only the three key columns. The text is the output of CriaDeclaracaoParametros for those
''' parameters followed by the DELETE statement.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

Dim strSQL As New System.Text.StringBuilder			
Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

' These three are the same columns listed in GetPrimaryKeyFields and used by LoadByPrimaryKey.
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.NumCspc_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.CodigoDem_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.Parte_cdemp)

' The parameter declaration text comes first and the DELETE is appended to it, so the order of
' these two assignments matters.
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

Return cmd

End Function

''' <summary>
''' Shared by the insert and update commands. Adding, removing or reordering a column here changes
''' both the INSERT column list and the positional binding of values.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.NumCspc_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.CodigoDem_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.Parte_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.TipoDemonstrativo_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.UsrCad_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.DataCad_cdemp)
cmd.Parameters.Append(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.TipoLancamento_cdemp)
End Sub

''' <summary>
''' Key columns handed to the base class, which uses them for GetWherePrimaryKey and
''' FindByPrimaryKey.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
Return New String(){"CodigoDem_cdemp", "NumCspc_cdemp", "Parte_cdemp"}
End Function

#Region "LoadAll"

''' <summary>
''' Carrega todos os registros
''' </summary>
Public overloads function LoadAll() as Boolean
' This query uses the table name without brackets, unlike the key-based select and the DELETE.
Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
End Function	
#End Region 'LoadAll

#Region "LoadByPrimaryKey"

''' <summary>
''' Carrega uma única linha via chave primária.
''' </summary>
Public overloads Overridable Function LoadByPrimaryKey(ByVal CodigoDem_cdemp as Int32, ByVal NumCspc_cdemp as Int32, ByVal Parte_cdemp as Int32) As Boolean

' The key values are keyed by their parameter objects and later passed to LoadFromSql together
' with the SQL.
Dim parms As ListDictionary = New ListDictionary()
Dim wherePrimaryKey As String = ""
parms.Add(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.NumCspc_cdemp, NumCspc_cdemp)
parms.Add(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.CodigoDem_cdemp, CodigoDem_cdemp)
parms.Add(_ConfigSPEDPisCofinsDemonstrativoParte.Parameters.Parte_cdemp, Parte_cdemp)
' The declaration text for the three key parameters is placed ahead of the SELECT, as in
' GetDeleteCommand.
Dim sql As String  = UAUADODBUtil.CriaDeclaracaoParametros(parms)
' At this point wherePrimaryKey is still empty, so the SQL ends at "WHERE ". The key condition is
' appended at the final call instead.
sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
wherePrimaryKey = Me.GetWherePrimaryKey()


' The SQL is the declarations, then "SELECT * FROM [table] WHERE ", then the base class's key
' condition. It returns whatever LoadFromSql reports for this query.
Return Me.LoadFromSql(sql & wherePrimaryKey, parms, UAUADODB.CommandTypeEnum.adCmdText)

End Function

#End Region

#Region "ColumnNamesCOM"	
''' <summary>
''' Lazily creates one column-name object per entity for COM callers, because ColumnNames is hidden
''' from COM and exposes only constants.
''' </summary>
Public Function ColumnNamesCOM() as ConfigSPEDPisCofinsDemonstrativoParteColumnNames
  If (_columnNamesCOM Is Nothing) Then
    _columnNamesCOM = New ConfigSPEDPisCofinsDemonstrativoParteColumnNames()
  End If
  Return _columnNamesCOM
End Function

Private _columnNamesCOM As ConfigSPEDPisCofinsDemonstrativoParteColumnNames

''' <summary>
''' The ComClass attribute publishes these read-only properties to COM. Each one returns the
''' matching ColumnNames constant, so the two sets of names cannot drift apart.
''' </summary>
<Microsoft.VisualBasic.ComClass()> _
Public Class ConfigSPEDPisCofinsDemonstrativoParteColumnNames 

Public ReadOnly Property NumCspc_cdemp() As String ' DBTYPENAME-VFP=INT
Get
Return ColumnNames.NumCspc_cdemp
End Get
End Property

Public ReadOnly Property CodigoDem_cdemp() As String ' DBTYPENAME-VFP=INT
Get
Return ColumnNames.CodigoDem_cdemp
End Get
End Property

Public ReadOnly Property Parte_cdemp() As String ' DBTYPENAME-VFP=INT
Get
Return ColumnNames.Parte_cdemp
End Get
End Property

Public ReadOnly Property TipoDemonstrativo_cdemp() As String ' DBTYPENAME-VFP=TINYINT
Get
Return ColumnNames.TipoDemonstrativo_cdemp
End Get
End Property

Public ReadOnly Property UsrCad_cdemp() As String ' DBTYPENAME-VFP=VARCHAR
Get
Return ColumnNames.UsrCad_cdemp
End Get
End Property

Public ReadOnly Property DataCad_cdemp() As String ' DBTYPENAME-VFP=DATETIME
Get
Return ColumnNames.DataCad_cdemp
End Get
End Property

Public ReadOnly Property TipoLancamento_cdemp() As String ' DBTYPENAME-VFP=TINYINT
Get
Return ColumnNames.TipoLancamento_cdemp
End Get
End Property

End Class
#End Region

#Region "Column Names Strings"	
''' <summary>
''' Colunas indexaveis por porventura terem um indexador
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ColumnNames
''' <summary>
''' Each constant matches the table column and, apart from the "@" prefix, the parameter name in
''' Parameters. GetInsertCommand and AddJoinCondition both depend on that match.
''' </summary>
Public Const NumCspc_cdemp As String = "NumCspc_cdemp"
Public Const CodigoDem_cdemp As String = "CodigoDem_cdemp"
Public Const Parte_cdemp As String = "Parte_cdemp"
Public Const TipoDemonstrativo_cdemp As String = "TipoDemonstrativo_cdemp"
Public Const UsrCad_cdemp As String = "UsrCad_cdemp"
Public Const DataCad_cdemp As String = "DataCad_cdemp"
Public Const TipoLancamento_cdemp As String = "TipoLancamento_cdemp"
End Class
#End Region

#Region "Properties" 
''' <summary>
''' Typed accessors on the current row. The field is resolved through GetField with its _fields slot
''' and the column name, then read or written through the base class's type-specific helper.
''' </summary>
Public Overridable Property NumCspc_cdemp() As Int32
Get
Return MyBase.GetInteger(MyBase.GetField(_fields.NumCspc_cdemp, ColumnNames.NumCspc_cdemp)) 
End Get
Set(ByVal Value As Int32) 
MyBase.SetInteger(MyBase.GetField(_fields.NumCspc_cdemp, ColumnNames.NumCspc_cdemp), Value)
End Set
End Property
Public Overridable Property CodigoDem_cdemp() As Int32
Get
Return MyBase.GetInteger(MyBase.GetField(_fields.CodigoDem_cdemp, ColumnNames.CodigoDem_cdemp)) 
End Get
Set(ByVal Value As Int32) 
MyBase.SetInteger(MyBase.GetField(_fields.CodigoDem_cdemp, ColumnNames.CodigoDem_cdemp), Value)
End Set
End Property
Public Overridable Property Parte_cdemp() As Int32
Get
Return MyBase.GetInteger(MyBase.GetField(_fields.Parte_cdemp, ColumnNames.Parte_cdemp)) 
End Get
Set(ByVal Value As Int32) 
MyBase.SetInteger(MyBase.GetField(_fields.Parte_cdemp, ColumnNames.Parte_cdemp), Value)
End Set
End Property
Public Overridable Property TipoDemonstrativo_cdemp() As Byte
Get
Return MyBase.GetByte(MyBase.GetField(_fields.TipoDemonstrativo_cdemp, ColumnNames.TipoDemonstrativo_cdemp)) 
End Get
Set(ByVal Value As Byte) 
MyBase.SetByte(MyBase.GetField(_fields.TipoDemonstrativo_cdemp, ColumnNames.TipoDemonstrativo_cdemp), Value)
End Set
End Property
Public Overridable Property UsrCad_cdemp() As String
Get
Return MyBase.GetString(MyBase.GetField(_fields.UsrCad_cdemp, ColumnNames.UsrCad_cdemp)) 
End Get
Set(ByVal Value As String) 
MyBase.SetString(MyBase.GetField(_fields.UsrCad_cdemp, ColumnNames.UsrCad_cdemp), Value)
End Set
End Property
Public Overridable Property DataCad_cdemp() As DateTime
Get
Return MyBase.GetDateTime(MyBase.GetField(_fields.DataCad_cdemp, ColumnNames.DataCad_cdemp)) 
End Get
Set(ByVal Value As DateTime) 
MyBase.SetDateTime(MyBase.GetField(_fields.DataCad_cdemp, ColumnNames.DataCad_cdemp), Value)
End Set
End Property
Public Overridable Property TipoLancamento_cdemp() As Byte
Get
Return MyBase.GetByte(MyBase.GetField(_fields.TipoLancamento_cdemp, ColumnNames.TipoLancamento_cdemp)) 
End Get
Set(ByVal Value As Byte) 
MyBase.SetByte(MyBase.GetField(_fields.TipoLancamento_cdemp, ColumnNames.TipoLancamento_cdemp), Value)
End Set
End Property
#End Region  

#Region "String Properties" 

''' <summary>
''' String view of the column. A database null reads as an empty string, and any other value goes
''' through the base class's integer-to-string helper.
''' </summary>
Public Overridable Property s_NumCspc_cdemp() As String
Get
If Me.IsColumnNull(ColumnNames.NumCspc_cdemp) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.NumCspc_cdemp, ColumnNames.NumCspc_cdemp)) 
End If
End Get
Set(ByVal Value As String)
' An empty string stores a database null. Anything else is converted by SetIntegerAsString and
' then assigned through the typed property.
If value = String.Empty Then
	Me.SetColumnNull(ColumnNames.NumCspc_cdemp)
Else
	Me.NumCspc_cdemp = MyBase.SetIntegerAsString(value) 
End If
End Set
End Property

Public Overridable Property s_CodigoDem_cdemp() As String
Get
If Me.IsColumnNull(ColumnNames.CodigoDem_cdemp) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.CodigoDem_cdemp, ColumnNames.CodigoDem_cdemp)) 
End If
End Get
Set(ByVal Value As String)
If value = String.Empty Then
	Me.SetColumnNull(ColumnNames.CodigoDem_cdemp)
Else
	Me.CodigoDem_cdemp = MyBase.SetIntegerAsString(value) 
End If
End Set
End Property

Public Overridable Property s_Parte_cdemp() As String
Get
If Me.IsColumnNull(ColumnNames.Parte_cdemp) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.Parte_cdemp, ColumnNames.Parte_cdemp)) 
End If
End Get
Set(ByVal Value As String)
If value = String.Empty Then
	Me.SetColumnNull(ColumnNames.Parte_cdemp)
Else
	Me.Parte_cdemp = MyBase.SetIntegerAsString(value) 
End If
End Set
End Property

Public Overridable Property s_TipoDemonstrativo_cdemp() As String
Get
If Me.IsColumnNull(ColumnNames.TipoDemonstrativo_cdemp) Then
	Return String.Empty
Else
	Return MyBase.GetByteAsString(MyBase.GetField(_fields.TipoDemonstrativo_cdemp, ColumnNames.TipoDemonstrativo_cdemp)) 
End If
End Get
Set(ByVal Value As String)
If value = String.Empty Then
	Me.SetColumnNull(ColumnNames.TipoDemonstrativo_cdemp)
Else
	Me.TipoDemonstrativo_cdemp = MyBase.SetByteAsString(value) 
End If
End Set
End Property

Public Overridable Property s_UsrCad_cdemp() As String
Get
If Me.IsColumnNull(ColumnNames.UsrCad_cdemp) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(_fields.UsrCad_cdemp, ColumnNames.UsrCad_cdemp)) 
End If
End Get
Set(ByVal Value As String)
' An empty string for this text column is stored as null, never as an empty value, so "" in and ""
' out both mean null.
If value = String.Empty Then
	Me.SetColumnNull(ColumnNames.UsrCad_cdemp)
Else
	Me.UsrCad_cdemp = MyBase.SetStringAsString(value) 
End If
End Set
End Property

Public Overridable Property s_DataCad_cdemp() As String
Get
If Me.IsColumnNull(ColumnNames.DataCad_cdemp) Then
	Return String.Empty
Else
	Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataCad_cdemp, ColumnNames.DataCad_cdemp)) 
End If
End Get
Set(ByVal Value As String)
' The text is converted with SetDateTimeAsString before it is assigned. An empty string clears the
' column to null instead of storing a date.
If value = String.Empty Then
	Me.SetColumnNull(ColumnNames.DataCad_cdemp)
Else
	Me.DataCad_cdemp = MyBase.SetDateTimeAsString(value) 
End If
End Set
End Property

Public Overridable Property s_TipoLancamento_cdemp() As String
Get
If Me.IsColumnNull(ColumnNames.TipoLancamento_cdemp) Then
	Return String.Empty
Else
	Return MyBase.GetByteAsString(MyBase.GetField(_fields.TipoLancamento_cdemp, ColumnNames.TipoLancamento_cdemp)) 
End If
End Get
Set(ByVal Value As String)
If value = String.Empty Then
	Me.SetColumnNull(ColumnNames.TipoLancamento_cdemp)
Else
	Me.TipoLancamento_cdemp = MyBase.SetByteAsString(value) 
End If
End Set
End Property


#End Region  

#Region "Parameters"
''' <summary>
''' Factories for the ADO parameters, one per column, with the SQL type and size. Every property
''' read calls the factory again.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class Parameters 

Public Shared ReadOnly Property NumCspc_cdemp As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@NumCspc_cdemp", System.Data.SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property CodigoDem_cdemp As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@CodigoDem_cdemp", System.Data.SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property Parte_cdemp As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@Parte_cdemp", System.Data.SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property TipoDemonstrativo_cdemp As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@TipoDemonstrativo_cdemp", System.Data.SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property UsrCad_cdemp As UAUADODB.Parameter
Get
' The only parameter with a non-zero size: a varchar of 8. The other columns pass size 0.
Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cdemp", System.Data.SqlDbType.VarChar, 8)
End Get
End Property

Public Shared ReadOnly Property DataCad_cdemp As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cdemp", System.Data.SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property TipoLancamento_cdemp As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@TipoLancamento_cdemp", System.Data.SqlDbType.TinyInt, 0)
End Get
End Property

End Class
#End Region	

#Region "MyFields"
''' <summary>
''' Holds one ADO Field slot per column. The property accessors pass each slot to GetField together
''' with the column name.
''' </summary>
Private class MyFields
Public Property NumCspc_cdemp As UAUADODB.Field		
Public Property CodigoDem_cdemp As UAUADODB.Field		
Public Property Parte_cdemp As UAUADODB.Field		
Public Property TipoDemonstrativo_cdemp As UAUADODB.Field		
Public Property UsrCad_cdemp As UAUADODB.Field		
Public Property DataCad_cdemp As UAUADODB.Field		
Public Property TipoLancamento_cdemp As UAUADODB.Field		
End Class
#End Region	

''' <summary>
''' One instance per entity, shared by every typed and string property accessor.
''' </summary>
Private _fields As MyFields = New MyFields()

''' <summary>
''' If Index is at or above RowCount, the cursor rewinds and then moves RowCount - 1 times,
''' running to the last row. If Index is zero or below, it only rewinds. Otherwise it rewinds
''' and moves Index times: Index 2 with five rows makes two MoveNext calls from the rewound
''' position.
''' </summary>
Public Sub Item(ByVal Index As Int32)
' Navegação baseada em 1

If Index >= MyBase.RowCount Then

MyBase.Rewind

' The loop runs from 0 to RowCount - 2, that is RowCount - 1 times. With zero or one row it does
' not run, and the cursor stays at the rewound position.
For i as Int32 = 0 To MyBase.RowCount - 2
			
MyBase.MoveNext()

Next

Return

Else

if Index <= 0 Then
MyBase.Rewind
Return
End If

MyBase.Rewind
' The Else branch is reached only when Index is between 1 and RowCount - 1. For example, five rows
' and Index 4 make four moves, the same end row as Index 5 in the branch above.
For i as Int32 = 0 To Index - 1

MyBase.MoveNext()									

Next

End If
End Sub	

#Region "ListJoinsParameter"  
''' <summary>
''' Creates the proxy once and hands it to the query with SetJoins, so joins added through the proxy
''' are the ones the query sees.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
Get
If _joins Is Nothing Then
_joins = New JoinsProxy()

MyBase.Query.SetJoins(_joins)
End If
Return _joins
End Get
End Property

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy 
Inherits DynamicQuery.ListJoinsParameter

''' <summary>
''' Looks up a join by its alias and wraps it in a new JoinClause on every read. Returns Nothing
''' when no join with that alias exists.
''' </summary>
Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

Get
If MyBase.Contains(JoinedAlias) Then
	' Because a new wrapper is built each time, its cached conditions do not outlive the read.
	' Repeated reads still avoid duplicate conditions, because the tear-off checks the join's own
	' dictionary by column name.
	Dim join as JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
	Return join
Else
	Return Nothing
End If
End Get
End Property		

End Class
Private _joins As JoinsProxy = Nothing

#Region "JoinClause"  
<System.Runtime.InteropServices.ComVisible(False)> _
Public class JoinClause

#Region "TearOff's"
''' <summary>
''' Unlike the where tear-off, this one is idempotent per column: it returns the condition already
''' stored under the column name, or creates and stores one.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffJoinParameter

    Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
    End Sub


Public ReadOnly Property NumCspc_cdemp() As JoinCondition
Get
        
                ' JoinConditions is keyed by column name, so a second read for the same column
                ' returns the stored condition.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCspc_cdemp) Then
                
                    Return Me._clause.JoinConditions(ColumnNames.NumCspc_cdemp)
                    
                Else
                
                    ' New equality condition for this column, tagged with the table name. It is
                    ' added to the join's dictionary before being returned.
                    dim where As JoinCondition = New JoinCondition(ColumnNames.NumCspc_cdemp, Parameters.NumCspc_cdemp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsDemonstrativoParte")
              Me._clause.AddJoinCondition(where)
                    
              Return where
                
                End If

End Get
End Property

Public ReadOnly Property CodigoDem_cdemp() As JoinCondition
Get
        
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDem_cdemp) Then
                
                    Return Me._clause.JoinConditions(ColumnNames.CodigoDem_cdemp)
                    
                Else
                
                    dim where As JoinCondition = New JoinCondition(ColumnNames.CodigoDem_cdemp, Parameters.CodigoDem_cdemp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsDemonstrativoParte")
              Me._clause.AddJoinCondition(where)
                    
              Return where
                
                End If

End Get
End Property

Public ReadOnly Property Parte_cdemp() As JoinCondition
Get
        
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Parte_cdemp) Then
                
                    Return Me._clause.JoinConditions(ColumnNames.Parte_cdemp)
                    
                Else
                
                    dim where As JoinCondition = New JoinCondition(ColumnNames.Parte_cdemp, Parameters.Parte_cdemp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsDemonstrativoParte")
              Me._clause.AddJoinCondition(where)
                    
              Return where
                
                End If

End Get
End Property

Public ReadOnly Property TipoDemonstrativo_cdemp() As JoinCondition
Get
        
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoDemonstrativo_cdemp) Then
                
                    Return Me._clause.JoinConditions(ColumnNames.TipoDemonstrativo_cdemp)
                    
                Else
                
                    dim where As JoinCondition = New JoinCondition(ColumnNames.TipoDemonstrativo_cdemp, Parameters.TipoDemonstrativo_cdemp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsDemonstrativoParte")
              Me._clause.AddJoinCondition(where)
                    
              Return where
                
                End If

End Get
End Property

Public ReadOnly Property UsrCad_cdemp() As JoinCondition
Get
        
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cdemp) Then
                
                    Return Me._clause.JoinConditions(ColumnNames.UsrCad_cdemp)
                    
                Else
                
                    dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_cdemp, Parameters.UsrCad_cdemp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsDemonstrativoParte")
              Me._clause.AddJoinCondition(where)
                    
              Return where
                
                End If

End Get
End Property

Public ReadOnly Property DataCad_cdemp() As JoinCondition
Get
        
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cdemp) Then
                
                    Return Me._clause.JoinConditions(ColumnNames.DataCad_cdemp)
                    
                Else
                
                    dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_cdemp, Parameters.DataCad_cdemp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsDemonstrativoParte")
              Me._clause.AddJoinCondition(where)
                    
              Return where
                
                End If

End Get
End Property

Public ReadOnly Property TipoLancamento_cdemp() As JoinCondition
Get
        
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoLancamento_cdemp) Then
                
                    Return Me._clause.JoinConditions(ColumnNames.TipoLancamento_cdemp)
                    
                Else
                
                    dim where As JoinCondition = New JoinCondition(ColumnNames.TipoLancamento_cdemp, Parameters.TipoLancamento_cdemp, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsDemonstrativoParte")
              Me._clause.AddJoinCondition(where)
                    
              Return where
                
                End If

End Get
End Property


    Private _clause As JoinParameter
End Class
#End Region

''' <summary>
''' Created once per JoinClause around the join parameter given to the constructor.
''' </summary>
Public ReadOnly Property TearOff() As TearOffJoinParameter
Get
If _tearOff Is Nothing Then
_tearOff = New TearOffJoinParameter(_joinparameter)
End If
Return _tearOff
End Get
End Property

Public ReadOnly Property NumCspc_cdemp() As JoinCondition
Get
        
' Caches the tear-off result per column. Since the tear-off already deduplicates by name, this
' cache only saves the dictionary lookup.
If _NumCspc_cdemp_J Is Nothing Then
                		
	_NumCspc_cdemp_J = TearOff.NumCspc_cdemp
                	
End If

Return _NumCspc_cdemp_J

End Get
End Property

Public ReadOnly Property CodigoDem_cdemp() As JoinCondition
Get
        
If _CodigoDem_cdemp_J Is Nothing Then
                		
	_CodigoDem_cdemp_J = TearOff.CodigoDem_cdemp
                	
End If

Return _CodigoDem_cdemp_J

End Get
End Property

Public ReadOnly Property Parte_cdemp() As JoinCondition
Get
        
If _Parte_cdemp_J Is Nothing Then
                		
	_Parte_cdemp_J = TearOff.Parte_cdemp
                	
End If

Return _Parte_cdemp_J

End Get
End Property

Public ReadOnly Property TipoDemonstrativo_cdemp() As JoinCondition
Get
        
If _TipoDemonstrativo_cdemp_J Is Nothing Then
                		
	_TipoDemonstrativo_cdemp_J = TearOff.TipoDemonstrativo_cdemp
                	
End If

Return _TipoDemonstrativo_cdemp_J

End Get
End Property

Public ReadOnly Property UsrCad_cdemp() As JoinCondition
Get
        
If _UsrCad_cdemp_J Is Nothing Then
                		
	_UsrCad_cdemp_J = TearOff.UsrCad_cdemp
                	
End If

Return _UsrCad_cdemp_J

End Get
End Property

Public ReadOnly Property DataCad_cdemp() As JoinCondition
Get
        
If _DataCad_cdemp_J Is Nothing Then
                		
	_DataCad_cdemp_J = TearOff.DataCad_cdemp
                	
End If

Return _DataCad_cdemp_J

End Get
End Property

Public ReadOnly Property TipoLancamento_cdemp() As JoinCondition
Get
        
If _TipoLancamento_cdemp_J Is Nothing Then
                		
	_TipoLancamento_cdemp_J = TearOff.TipoLancamento_cdemp
                	
End If

Return _TipoLancamento_cdemp_J

End Get
End Property

''' <summary>
''' Wraps an existing join parameter. All conditions and result columns are stored in that
''' parameter, not in this wrapper.
''' </summary>
Public Sub New(ByVal JParameter As JoinParameter)
    Me._joinparameter = JParameter
    
End Sub


''' <summary>
''' Adds a column from the joined table to the result, delegating to the join parameter.
''' ClearResultColumn undoes this.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)
Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub	

''' <summary>
''' Clears the join's stored conditions and the per-column caches together, so a later read creates
''' a fresh condition instead of returning one that has been removed.
''' </summary>
Protected Sub ClearJoinConditions()
Me._joinparameter.JoinConditions.Clear()
Me._NumCspc_cdemp_J = Nothing
Me._CodigoDem_cdemp_J = Nothing
Me._Parte_cdemp_J = Nothing
Me._TipoDemonstrativo_cdemp_J = Nothing
Me._UsrCad_cdemp_J = Nothing
Me._DataCad_cdemp_J = Nothing
Me._TipoLancamento_cdemp_J = Nothing
End Sub		

''' <summary>
''' Adds a condition on any parameter's column and deduplicates it by the resulting column name. The
''' Operand only applies when the condition is first created.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

Dim ColumnName As String

' With no source clause, the bare column name is used, for example "Parte_cdemp" from
' "@Parte_cdemp".
If FromJoinClause Is Nothing Then
ColumnName = ColumnParameter.Name.Replace("@", "")
Else
' With a source clause, the name is qualified by that join's alias. Alias "A" with "@Parte_cdemp"
' gives "[A].[Parte_cdemp]", so the same column from two aliases makes two separate conditions.
ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

' If a condition is already stored under this name, it is returned as is, even when a different
' operand was requested.
If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then

Return Me._joinparameter.JoinConditions.Item(ColumnName)

End If

' The table argument is Nothing here, unlike the tear-off conditions, which carry this entity's
' table name.
Dim condition As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
_joinparameter.AddJoinCondition(condition)

Return condition
End Function

    Private _NumCspc_cdemp_J As JoinCondition = Nothing
Private _CodigoDem_cdemp_J As JoinCondition = Nothing
Private _Parte_cdemp_J As JoinCondition = Nothing
Private _TipoDemonstrativo_cdemp_J As JoinCondition = Nothing
Private _UsrCad_cdemp_J As JoinCondition = Nothing
Private _DataCad_cdemp_J As JoinCondition = Nothing
Private _TipoLancamento_cdemp_J As JoinCondition = Nothing

Private _joinparameter As JoinParameter
Private _tearOff As TearOffJoinParameter

End Class
#End Region

#End Region

#Region "Validate" 
''' <summary>
''' Entry point for validating an Info object before AddNew, Insert or Alter. At present it only
''' runs the not-null checks.
''' </summary>
Private Sub ValidaDados(ByVal objConfigSPEDPisCofinsDemonstrativoParteInfo As ConfigSPEDPisCofinsDemonstrativoParteInfo)
  Try
    ValidaDadosNotNull(objConfigSPEDPisCofinsDemonstrativoParteInfo)
  
    
  Catch Ex as exception
  	
  	  ' A bare Throw rethrows with the original stack trace. The catch adds no handling of its
  	  ' own.
  	  Throw
  End Try
End Sub	
Private Sub ValidaDELETE(ByVal CodigoDem_cdemp as Int32, ByVal NumCspc_cdemp as Int32, ByVal Parte_cdemp as Int32)
End Sub


#End Region

#Region "ValidateNotNull" 
''' <summary>
''' Collects the names of every missing required field before throwing, so one exception reports all
''' failures at once.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objConfigSPEDPisCofinsDemonstrativoParteInfo As ConfigSPEDPisCofinsDemonstrativoParteInfo)
  Dim sbErrors As String = ""
  Try

  	
  	If objConfigSPEDPisCofinsDemonstrativoParteInfo.UsrCad_cdemp Is Nothing Then
  		sbErrors += "UsrCad_cdemp,"      		
  	End If	
    	
  	' A time-only midnight literal converts to the default DateTime value, so this detects a
  	' DataCad that was never assigned.
  	If objConfigSPEDPisCofinsDemonstrativoParteInfo.DataCad_cdemp = CDate("#12:00:00 AM#") Then
  		sbErrors += "DataCad_cdemp,"      		
  	End If	


  	If sbErrors <> "" Then
  		' The list keeps its trailing comma. With both fields missing, the second argument is
  		' "UsrCad_cdemp,DataCad_cdemp,".
  		Throw new ExceptionValoresInvalidos("", sbErrors)
  	End If
  	
  Catch Ex as exception
  	
  	  Throw
  End Try
End Sub
#End Region

#Region "AddNew"
''' <summary>
''' Adiciona um novo registro na tabela
''' <param>objConfigSPEDPisCofinsDemonstrativoParteInfo</param>  
''' </summary>
Public Overloads Sub  AddNew(ByVal objConfigSPEDPisCofinsDemonstrativoParteInfo As ConfigSPEDPisCofinsDemonstrativoParteInfo)
  ' Adds or overwrites in the locally loaded rows. Validation runs first, so invalid data never
  ' changes the record set.
  Try
    ValidaDados(objConfigSPEDPisCofinsDemonstrativoParteInfo)
    
    ' With rows loaded, the key is searched first, and a new row is added only when the search
    ' ends at EOF. If the key is found, that row becomes current and the assignments below
    ' overwrite it.
    If Me.RowCount <> 0 Then
    
    	MyBase.FindByPrimaryKey(objConfigSPEDPisCofinsDemonstrativoParteInfo)
    
If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = True Then
MyBase.AddNew()
End If

    Else
    
    	MyBase.AddNew()
    
    End If


' These assignments go to whichever row is current after the branch above: the new row, or the
' existing row with the same key.
Me.NumCspc_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.NumCspc_cdemp
Me.CodigoDem_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.CodigoDem_cdemp
Me.Parte_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.Parte_cdemp
Me.TipoDemonstrativo_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.TipoDemonstrativo_cdemp
Me.UsrCad_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.UsrCad_cdemp
Me.DataCad_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.DataCad_cdemp
Me.TipoLancamento_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.TipoLancamento_cdemp


  Catch Ex as exception
  	
  	  Throw
  End Try
End Sub
#End Region

#Region "Insert"
''' <summary>
''' Insere um novo registro na tabela
''' <param>objConfigSPEDPisCofinsDemonstrativoParteInfo</param>  
''' </summary>
Public Overloads Sub  Insert(ByVal objConfigSPEDPisCofinsDemonstrativoParteInfo As ConfigSPEDPisCofinsDemonstrativoParteInfo)

  ' Validation runs before the base class Insert, so an exception from ValidaDados stops the
  ' insert.
  Try
    ValidaDados(objConfigSPEDPisCofinsDemonstrativoParteInfo)
    
    Mybase.Insert(objConfigSPEDPisCofinsDemonstrativoParteInfo)

  Catch Ex as exception
  	
  	  Throw
  End Try  
End Sub

#End Region

#Region "Altera"
''' <summary>
''' Altera um registro na tabela
''' <param>objConfigSPEDPisCofinsDemonstrativoParteInfo</param>  
''' </summary>
Public overloads sub Alter(ByVal objConfigSPEDPisCofinsDemonstrativoParteInfo As ConfigSPEDPisCofinsDemonstrativoParteInfo)
  ' Same order as Insert: validate, then let the base class apply the change.
  Try
    ValidaDados(objConfigSPEDPisCofinsDemonstrativoParteInfo)
    Mybase.Alter(objConfigSPEDPisCofinsDemonstrativoParteInfo)

  Catch Ex as exception
  	
  	  Throw
  End Try
End Sub
#End Region

#Region "Delete"

''' <summary>	
''' Excluir um registro
''' <param>objConfigSPEDPisCofinsDemonstrativoParteInfo</param>  
''' </summary>	
Public overloads sub Delete(ByVal CodigoDem_cdemp as Int32, ByVal NumCspc_cdemp as Int32, ByVal Parte_cdemp as Int32)
  'monta um objConfigSPEDPisCofinsDemonstrativoParteInfo para passar para o metodo delete(info)
  
  Try
    ' ValidaDELETE has no checks, so this call never throws.
    ValidaDELETE(CodigoDem_cdemp, NumCspc_cdemp, Parte_cdemp)
    
    ' Only the three key fields are filled. The other fields keep their defaults, which is enough
    ' for the key-based delete below.
    Dim obj As ConfigSPEDPisCofinsDemonstrativoParteInfo = New ConfigSPEDPisCofinsDemonstrativoParteInfo()
     
    
obj.NumCspc_cdemp = NumCspc_cdemp

obj.CodigoDem_cdemp = CodigoDem_cdemp

obj.Parte_cdemp = Parte_cdemp

Delete(obj)
  Catch Ex as exception
  	
  	  Throw
  End Try
End Sub

''' <summary>	
''' Excluir um registro
''' <param>objConfigSPEDPisCofinsDemonstrativoParteInfo</param>  
''' </summary>	
Public overloads Sub  Delete(ByVal objConfigSPEDPisCofinsDemonstrativoParteInfo As ConfigSPEDPisCofinsDemonstrativoParteInfo)
  Dim entidade As ConfigSPEDPisCofinsDemonstrativoParte = New ConfigSPEDPisCofinsDemonstrativoParte()
  Try
    ValidaDELETE(objConfigSPEDPisCofinsDemonstrativoParteInfo.CodigoDem_cdemp, objConfigSPEDPisCofinsDemonstrativoParteInfo.NumCspc_cdemp, objConfigSPEDPisCofinsDemonstrativoParteInfo.Parte_cdemp)
    
' Deletes through the base class first. The block below then removes the same key from the rows
' already loaded in this entity.
Mybase.Delete(objConfigSPEDPisCofinsDemonstrativoParteInfo)

  	
  	' Skipped when nothing is loaded. Otherwise the current position and filter are saved just
  	' above, because FindByPrimaryKey moves the cursor.
  	If Me.RowCount <> 0 Then
  		
  		'Tratar o apontador do DV
  		Me.ArmazenarPosicaoEFiltro()
  		' A key-only copy is used for the search, so that only the key fields of the caller's
  		' object are passed.
  		Dim obj As ConfigSPEDPisCofinsDemonstrativoParteInfo = New ConfigSPEDPisCofinsDemonstrativoParteInfo()
  		
obj.NumCspc_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.NumCspc_cdemp

obj.CodigoDem_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.CodigoDem_cdemp

obj.Parte_cdemp = objConfigSPEDPisCofinsDemonstrativoParteInfo.Parte_cdemp

  		MyBase.FindByPrimaryKey(obj)
  	
  		' Only when the key is found is the current row deleted and that change accepted. A
  		' missing key leaves the local rows unchanged.
  		If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False Then
  	CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
  		End If
  	
  		' Restores the position and filter saved before the search, so the caller's cursor is back
  		' where it was.
  		Me.RestaurarPosicaoFiltro()
  	
  	End If
  	
  Catch Ex as exception
  	
  	  Throw
  End Try
End Sub
#End Region

#Region "GetInfoData"
Public Function GetInfoData() As ConfigSPEDPisCofinsDemonstrativoParteInfo

    ' The info is returned with its defaults when BOF or EOF is set, that is, when there is no
    ' current row, as in an empty recordset. Otherwise the fields are read from the current row.
    Dim objConfigSPEDPisCofinsDemonstrativoParteInfo As New ConfigSPEDPisCofinsDemonstrativoParteInfo()

    ' Caso não tenha achado o registro é passado um objeto info vazio (o que contém null´s como valores)
    If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = True OrElse CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF = True) Then
    
  	objConfigSPEDPisCofinsDemonstrativoParteInfo.NumCspc_cdemp = Me.NumCspc_cdemp 
  	objConfigSPEDPisCofinsDemonstrativoParteInfo.CodigoDem_cdemp = Me.CodigoDem_cdemp 
  	objConfigSPEDPisCofinsDemonstrativoParteInfo.Parte_cdemp = Me.Parte_cdemp 
  	objConfigSPEDPisCofinsDemonstrativoParteInfo.TipoDemonstrativo_cdemp = Me.TipoDemonstrativo_cdemp 
  	objConfigSPEDPisCofinsDemonstrativoParteInfo.UsrCad_cdemp = Me.UsrCad_cdemp 
  	objConfigSPEDPisCofinsDemonstrativoParteInfo.DataCad_cdemp = Me.DataCad_cdemp 
  	objConfigSPEDPisCofinsDemonstrativoParteInfo.TipoLancamento_cdemp = Me.TipoLancamento_cdemp 
End If

    ' A new Info object is always returned, never Nothing, so a caller cannot tell a missing row
    ' from a filled one by checking for Nothing.
    Return objConfigSPEDPisCofinsDemonstrativoParteInfo

End Function
#End Region

End Class
