' Maps the HistoricoDVQ table onto an ADO-backed entity built on SqlClientEntity, and compiles
' only when Compact_Framework is not defined. Typed properties read and write columns of the
' current row through the MyFields slots and the ColumnNames keys. The s_ properties convert those
' values to and from strings, with an empty string standing for NULL. Insert, update and delete
' commands draw on the shared Parameters factory, which appends Num_hdvq last so that the
' positional ? markers bind in order and SCOPE_IDENTITY can hand the new key back. Where,
' Aggregate and Joins lazily build clause objects that register conditions with the entity's
' Query, and the info-object methods check required columns before delegating to the base class.
#If Not Compact_Framework Then
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
imports Talledex.UAU.DAL
imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


''' <summary>
''' Abstract entity base for HistoricoDVQ; every load and command it builds targets Me.QuerySource,
''' so the table name set in the constructor reaches all generated SQL.
''' </summary>
Public MustInherit Class _HistoricoDVQ
       Inherits SqlClientEntity

       ''' <summary>
       ''' One Field slot per column, handed to GetField together with the column name; a new column
       ''' needs both a MyFields member and a ColumnNames constant to be readable through a typed
       ''' property.
       ''' </summary>
       Private fields As New MyFields
       ''' <summary>
       ''' Stays Nothing until the Where property is first read, and is then reused for the life of
       ''' the entity.
       ''' </summary>
       Private _whereClause As WhereClause = Nothing
       ''' <summary>
       ''' Created on first access to Aggregate and kept afterwards, so every aggregate request goes
       ''' through the same clause instance.
       ''' </summary>
       Private _aggregateClause As AggregateClause = Nothing
       ''' <summary>
       ''' Created and registered with Query.SetJoins on first access to Joins, which means the
       ''' registration happens only once per entity.
       ''' </summary>
       Private _joins As JoinsProxy = Nothing

       Public Sub New()
           ' Sets the table name used by LoadAll, LoadByPrimaryKey, the insert and delete command
           ' text, and every where parameter registered by the clause classes.
           Me.QuerySource = "HistoricoDVQ"
       End Sub

#Region "Add New Row"
       ''' <summary>
       ''' Only forwards to the base; the overload taking a HistoricoDVQInfo below is the one that
       ''' fills the new row.
       ''' </summary>
       Public Overrides Sub AddNew()
           MyBase.AddNew()
       End Sub
#End Region

#Region "LoadAll Methods"
       Public Function LoadAll() As Boolean
           ' Passing Nothing means the statement carries no bound parameters; the full table is
           ' requested.
           Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing
           ' Returns whatever Boolean the base LoadFromSql reports for the unfiltered SELECT.
           Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
       End Function
#End Region

#Region "Load By Primary Key"
       ''' <summary>
       ''' Loads the single row whose identity key equals num_hdvq, binding the value as a parameter
       ''' instead of placing it in the SQL text.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(num_hdvq As Long) As Boolean

           Dim listaParametros As ListDictionary = New ListDictionary()

           Dim wherePrimaryKey As String = ""

           ' The key is the only parameter; Parameters.Num_hdvq supplies the name @Num_hdvq and
           ' the BigInt type.
           listaParametros.Add(_HistoricoDVQ.Parameters.Num_hdvq, num_hdvq)

           ' Builds the parameter declaration text that is prefixed to the SELECT, so the
           ' statement can refer to the parameter by name.
           Dim params As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

           ' wherePrimaryKey is still empty here, so this text ends with "WHERE " and the key
           ' condition is appended only in the return statement.
           Dim sqlPrimaryKey As String = params & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

           ' The condition comes from the base class, which reads the key list from
           ' GetPrimaryKeyFields, so here it covers Num_hdvq only.
           wherePrimaryKey = GetWherePrimaryKey()

           ' Final text is declaration + SELECT ... WHERE + key condition, run as adCmdText with
           ' the single key parameter.
           Return MyBase.LoadFromSql(sqlPrimaryKey & wherePrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

       End Function
#End Region

#Region "ColumnNames"

       ''' <summary>
       ''' Column name constants used as keys for GetField, IsColumnNull, SetColumnNull and the
       ''' where, aggregate and join parameters; each must match the database column name exactly.
       ''' </summary>
       <ComVisible(false)> Public Class ColumnNames
           Public Const Num_hdvq As String = "Num_hdvq"
		
		Public Const Empresa_hdvq As String = "Empresa_hdvq"
		
		Public Const Obra_hdvq As String = "Obra_hdvq"
		
		Public Const Processo_hdvq As String = "Processo_hdvq"
		
		Public Const Parcela_hdvq As String = "Parcela_hdvq"
		
		Public Const ValorConf_hdvq As String = "ValorConf_hdvq"
		
		Public Const AcaoConf_hdvq As String = "AcaoConf_hdvq"
		
		Public Const DataAlter_hdvq As String = "DataAlter_hdvq"
		
		Public Const UserAlter_hdvq As String = "UserAlter_hdvq"
           
	End Class

       ''' <summary>
       ''' Exposes the same column names as read-only properties on a ComClass type, giving COM
       ''' callers access to names that the constant class hides with ComVisible(false).
       ''' </summary>
       <ComClass()> _
    Public Class HistoricoDVQColumnNames
		
		Public ReadOnly Property Num_hdvq() As String
               Get 
                   Return "Num_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property Empresa_hdvq() As String
               Get 
                   Return "Empresa_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property Obra_hdvq() As String
               Get 
                   Return "Obra_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property Processo_hdvq() As String
               Get 
                   Return "Processo_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property Parcela_hdvq() As String
               Get 
                   Return "Parcela_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property ValorConf_hdvq() As String
               Get 
                   Return "ValorConf_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property AcaoConf_hdvq() As String
               Get 
                   Return "AcaoConf_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property DataAlter_hdvq() As String
               Get 
                   Return "DataAlter_hdvq"
               End Get
           End Property
		
		Public ReadOnly Property UserAlter_hdvq() As String
               Get 
                   Return "UserAlter_hdvq"
               End Get
           End Property
		
       End Class

       ''' <summary>
       ''' Returns one cached HistoricoDVQColumnNames per entity, creating it on the first call and
       ''' returning the same instance on later calls.
       ''' </summary>
       Public Function ColumnNamesCOM() As _HistoricoDVQ.HistoricoDVQColumnNames
           If vg Is Nothing Then
               vg = New _HistoricoDVQ.HistoricoDVQColumnNames()
           End If
           Return vg
       End Function
       ''' <summary>
       ''' Backing field for ColumnNamesCOM; it stays Nothing until that method first runs.
       ''' </summary>
       Dim vg As _HistoricoDVQ.HistoricoDVQColumnNames
#End Region

#Region "Properties"  

       ''' <summary>
       ''' Typed access to the identity key as a Long, matching the BigInt parameter; the value is
       ''' read from and written to the current row through GetField.
       ''' </summary>
       Public Overridable Property Num_hdvq As Long		
           Get
               Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_hdvq, ColumnNames.Num_hdvq))
           End Get
           Set(Value As Long)
               MyBase.SetLong(MyBase.GetField(Me.fields.Num_hdvq, ColumnNames.Num_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' Short value, matching the SmallInt parameter for this column.
	''' </summary>
	Public Overridable Property Empresa_hdvq As Short		
           Get
               Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_hdvq, ColumnNames.Empresa_hdvq))
           End Get
           Set(Value As Short)
               MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_hdvq, ColumnNames.Empresa_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' String value; the matching parameter is VarChar with size 5.
	''' </summary>
	Public Overridable Property Obra_hdvq As String		
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_hdvq, ColumnNames.Obra_hdvq))
           End Get
           Set(Value As String)
               MyBase.SetString(MyBase.GetField(Me.fields.Obra_hdvq, ColumnNames.Obra_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' Integer value, matching the Int parameter.
	''' </summary>
	Public Overridable Property Processo_hdvq As Integer		
           Get
               Return MyBase.GetInteger(MyBase.GetField(Me.fields.Processo_hdvq, ColumnNames.Processo_hdvq))
           End Get
           Set(Value As Integer)
               MyBase.SetInteger(MyBase.GetField(Me.fields.Processo_hdvq, ColumnNames.Processo_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' Short value, matching the SmallInt parameter.
	''' </summary>
	Public Overridable Property Parcela_hdvq As Short		
           Get
               Return MyBase.GetShort(MyBase.GetField(Me.fields.Parcela_hdvq, ColumnNames.Parcela_hdvq))
           End Get
           Set(Value As Short)
               MyBase.SetShort(MyBase.GetField(Me.fields.Parcela_hdvq, ColumnNames.Parcela_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' String value; the matching parameter is VarChar with size 5, the same as Obra_hdvq.
	''' </summary>
	Public Overridable Property ValorConf_hdvq As String		
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.ValorConf_hdvq, ColumnNames.ValorConf_hdvq))
           End Get
           Set(Value As String)
               MyBase.SetString(MyBase.GetField(Me.fields.ValorConf_hdvq, ColumnNames.ValorConf_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' Boolean value, matching the Bit parameter.
	''' </summary>
	Public Overridable Property AcaoConf_hdvq As Boolean		
           Get
               Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AcaoConf_hdvq, ColumnNames.AcaoConf_hdvq))
           End Get
           Set(Value As Boolean)
               MyBase.SetBoolean(MyBase.GetField(Me.fields.AcaoConf_hdvq, ColumnNames.AcaoConf_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' DateTime value, matching the DateTime parameter.
	''' </summary>
	Public Overridable Property DataAlter_hdvq As DateTime		
           Get
               Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlter_hdvq, ColumnNames.DataAlter_hdvq))
           End Get
           Set(Value As DateTime)
               MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlter_hdvq, ColumnNames.DataAlter_hdvq), Value)
           End Set
       End Property
	
	''' <summary>
	''' String value; the matching parameter is VarChar with size 8.
	''' </summary>
	Public Overridable Property UserAlter_hdvq As String		
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.UserAlter_hdvq, ColumnNames.UserAlter_hdvq))
           End Get
           Set(Value As String)
               MyBase.SetString(MyBase.GetField(Me.fields.UserAlter_hdvq, ColumnNames.UserAlter_hdvq), Value)
           End Set
       End Property
	

       ''' <summary>
       ''' String view of the key: a NULL column reads as String.Empty, and writing an empty string
       ''' stores NULL instead of parsing.
       ''' </summary>
       Public Overridable Property s_Num_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.Num_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_hdvq, ColumnNames.Num_hdvq))
               End If
           End Get
           Set(Value As String)
               ' In Visual Basic, Nothing compares equal to String.Empty, so assigning Nothing
               ' also sets the column to NULL.
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Num_hdvq)
               Else
                   ' Parses through SetLongAsString and then assigns through the typed property,
                   ' so both property families write through the same GetField slot.
                   Me.Num_hdvq = MyBase.SetLongAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' Same NULL-as-empty rule as s_Num_hdvq; a non-empty value is converted with SetShortAsString
	''' before it is stored.
	''' </summary>
	Public Overridable Property s_Empresa_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.Empresa_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_hdvq, ColumnNames.Empresa_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Empresa_hdvq)
               Else
                   Me.Empresa_hdvq = MyBase.SetShortAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' NULL reads as String.Empty, so an empty string cannot be stored in this column through this
	''' property; assigning "" writes NULL.
	''' </summary>
	Public Overridable Property s_Obra_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.Obra_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_hdvq, ColumnNames.Obra_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Obra_hdvq)
               Else
                   Me.Obra_hdvq = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' Converts through SetIntegerAsString for non-empty input and maps empty or Nothing to NULL.
	''' </summary>
	Public Overridable Property s_Processo_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.Processo_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Processo_hdvq, ColumnNames.Processo_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Processo_hdvq)
               Else
                   Me.Processo_hdvq = MyBase.SetIntegerAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' Same as s_Empresa_hdvq, but for Parcela_hdvq.
	''' </summary>
	Public Overridable Property s_Parcela_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.Parcela_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Parcela_hdvq, ColumnNames.Parcela_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Parcela_hdvq)
               Else
                   Me.Parcela_hdvq = MyBase.SetShortAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' Empty or Nothing maps to NULL, and any other text passes through SetStringAsString to the
	''' typed property.
	''' </summary>
	Public Overridable Property s_ValorConf_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.ValorConf_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ValorConf_hdvq, ColumnNames.ValorConf_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.ValorConf_hdvq)
               Else
                   Me.ValorConf_hdvq = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' Boolean column as text; empty means NULL, and any other value is converted by
	''' SetBooleanAsString.
	''' </summary>
	Public Overridable Property s_AcaoConf_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.AcaoConf_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AcaoConf_hdvq, ColumnNames.AcaoConf_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.AcaoConf_hdvq)
               Else
                   Me.AcaoConf_hdvq = MyBase.SetBooleanAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' Date column as text; formatting and parsing are left to GetDateTimeAsString and
	''' SetDateTimeAsString, and empty means NULL.
	''' </summary>
	Public Overridable Property s_DataAlter_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.DataAlter_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlter_hdvq, ColumnNames.DataAlter_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.DataAlter_hdvq)
               Else
                   Me.DataAlter_hdvq = MyBase.SetDateTimeAsString(Value)
               End If
           End Set
       End Property
	
	''' <summary>
	''' Empty or Nothing maps to NULL; any other text goes through SetStringAsString.
	''' </summary>
	Public Overridable Property s_UserAlter_hdvq As String
           Get
               If Me.IsColumnNull(ColumnNames.UserAlter_hdvq) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UserAlter_hdvq, ColumnNames.UserAlter_hdvq))
               End If
           End Get
           Set(Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.UserAlter_hdvq)
               Else
                   Me.UserAlter_hdvq = MyBase.SetStringAsString(Value)
               End If
           End Set
       End Property
	

       ''' <summary>
       ''' Lazily creates the WhereClause bound to this entity, so conditions added through it go
       ''' into this entity's Query.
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
       ''' Lazily creates the AggregateClause bound to this entity; later reads return the same
       ''' clause along with any parameters already cached on it.
       ''' </summary>
       Public ReadOnly Property Aggregate() As AggregateClause
           Get
               If Me._aggregateClause Is Nothing Then
                   Me._aggregateClause = New AggregateClause(Me)
               End If
               Return Me._aggregateClause
           End Get
       End Property

#End Region

#Region "IBusinessEntity Methods"

#Region "GetInsertCommand"

       ''' <summary>
       ''' Builds a positional INSERT for every column except the identity, followed by a SELECT
       ''' that places SCOPE_IDENTITY into the output parameter for Num_hdvq.
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As UAUADODB.Command

           ' strInsert collects bracketed column names and strValues collects one ? marker per
           ' column, both with trailing commas that are trimmed later.
           Dim strInsert As New StringBuilder()
           Dim strValues As New StringBuilder()

           Dim cmdInsert As UAUADODB.Command = New CommandClass()

           cmdInsert.CommandType = UAUADODB.CommandTypeEnum.adCmdText

           ' Appends the nine parameters with Num_hdvq last; the loop below and the final ? in the
           ' text depend on that order.
           CreateParameters(cmdInsert)

           For Each param As UAUADODB.Parameter In cmdInsert.Parameters

               ' The identity column is left out of the column list so that the database generates
               ' its value.
               If param.Name <> _HistoricoDVQ.Parameters.Num_hdvq.Name Then

                   ' The column name comes from the parameter name with "@" removed, so each
                   ' parameter must be named "@" plus its column, e.g. @Obra_hdvq becomes
                   ' [Obra_hdvq].
                   strInsert.Append("[" & param.Name.Replace("@", "") & "],")
                   ' One ? per column; ADO binds ? markers by position, so the eight markers match
                   ' the first eight appended parameters.
                   strValues.Append("?,")

               End If

           Next

           Dim parameter As UAUADODB.Parameter = New ParameterClass()
           ' Marking the key parameter as output lets the trailing "SELECT ? = SCOPE_IDENTITY()"
           ' return the generated key through it.
           cmdInsert.Parameters(_HistoricoDVQ.Parameters.Num_hdvq.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

           ' For this table the text becomes INSERT INTO [HistoricoDVQ]
           ' ([Empresa_hdvq],...,[UserAlter_hdvq]) VALUES (?,?,?,?,?,?,?,?) SELECT ? =
           ' SCOPE_IDENTITY(); ToString(0, Length - 1) trims the final comma from each list, and
           ' the ninth ? binds to Num_hdvq.
           cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

           Return cmdInsert

       End Function

#End Region

#Region "GetUpdateCommand"

       ''' <summary>
       ''' Uses the same parameter set as the insert, with Num_hdvq appended last, and lets the base
       ''' GetSQLUpdate produce the statement text.
       ''' </summary>
       Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

           Dim cmdUpdate As UAUADODB.Command = New CommandClass()

           cmdUpdate.CommandType = UAUADODB.CommandTypeEnum.adCmdText

           ' GetSQLUpdate receives the parameters in this append order, so changing
           ' CreateParameters also changes what the update text is built from.
           CreateParameters(cmdUpdate)

           cmdUpdate.CommandText = GetSQLUpdate(cmdUpdate.Parameters)

           Return cmdUpdate

       End Function

#End Region

#Region "GetDeleteCommand"

       ''' <summary>
       ''' Deletes by key only: a single Num_hdvq parameter, a declaration prefix and a WHERE built
       ''' from GetPrimaryKeyFields.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

           Dim strWhere As New StringBuilder()
           Dim cmdDelete As UAUADODB.Command = New CommandClass()

           cmdDelete.CommandType = UAUADODB.CommandTypeEnum.adCmdText
           ' The key is the only value bound; no other column takes part in the delete.
           cmdDelete.Parameters.Append(_HistoricoDVQ.Parameters.Num_hdvq)

           ' The parameter declaration comes first, and the DELETE statement is appended to it.
           cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)

           ' The condition text comes from the base GetWherePrimaryKey, the same helper used by
           ' LoadByPrimaryKey.
           cmdDelete.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

           Return cmdDelete

       End Function

#End Region

       ''' <summary>
       ''' Appends every column parameter in a fixed order, with the key last; GetInsertCommand
       ''' relies on this order for positional binding and for the final ? that receives
       ''' SCOPE_IDENTITY.
       ''' </summary>
       Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

           ' Each Parameters property calls CriaADODBAParameter on every access, so each command
           ' gets parameters produced by its own calls.
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.Empresa_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.Obra_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.Processo_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.Parcela_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.ValorConf_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.AcaoConf_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.DataAlter_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.UserAlter_hdvq)
           cmd.Parameters.Append(_HistoricoDVQ.Parameters.Num_hdvq)

       End Sub

       ''' <summary>
       ''' Num_hdvq is the only key column; GetWherePrimaryKey and FindByPrimaryKey in the base are
       ''' given this list.
       ''' </summary>
       Protected Overrides Function GetPrimaryKeyFields() As String()
           Return New String() {_HistoricoDVQ.ColumnNames.Num_hdvq}
       End Function

       ''' <summary>
       ''' The same column is reported as the identity, which matches its exclusion from the INSERT
       ''' column list.
       ''' </summary>
       Protected Overrides Function GetIdentityField() As String
           Return _HistoricoDVQ.ColumnNames.Num_hdvq
       End Function

#End Region

#Region "Item"

       ''' <summary>
       ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward;
       ''' values at or below zero land on the first row.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer)
           Dim i As Integer
           ' When Index is RowCount or more, the cursor steps RowCount - 1 times from the first
           ' row and ends on the last row instead of raising an error.
           If Index >= Me.RowCount Then
               Me.Rewind()
               ' With RowCount 0 this is -2, so the loop does not run and only Rewind takes
               ' effect.
               Dim num As Integer = Me.RowCount - 2
               For i = 0 To num
                   Me.MoveNext()
               Next
           Else
               ' Zero or negative Index needs no stepping, so a rewind alone leaves the cursor on
               ' the first row.
               If Index <= 0 Then
                   Me.Rewind()
               Else
                   Me.Rewind()
                   ' Steps Index times from the first row; e.g. with Index 3 and RowCount 5 the
                   ' loop runs for i = 0 to 2, making three MoveNext calls and landing on the
                   ' fourth row.
                   Dim num2 As Integer = Index - 1
                   For i = 0 To num2
                       Me.MoveNext()
                   Next
               End If
           End If
       End Sub

#End Region

#Region "Joins"

       ''' <summary>
       ''' Creates the JoinsProxy once and hands it to Query.SetJoins, so joins added through the
       ''' proxy become part of this entity's query.
       ''' </summary>
       Public ReadOnly Property Joins() As JoinsProxy
           Get
               If _joins Is Nothing Then
                   _joins = New JoinsProxy()
                   Me.Query.SetJoins(_joins)
               End If
               Return _joins
           End Get
       End Property


#End Region

#Region "Validações"

       ''' <summary>
       ''' Single entry point for checks on an info object before AddNew, Insert and Alter; Throw
       ''' without an argument rethrows the exception with its stack trace intact.
       ''' </summary>
       Private Sub ValidaDados(ByVal objHistoricoDVQInfo As HistoricoDVQInfo)

           Try

               ValidaDadosNotNull(objHistoricoDVQInfo)

           Catch ex As Exception

               Throw

           End Try

       End Sub

       ''' <summary>
       ''' Called before every delete with the key to be removed; the body is empty, so no delete is
       ''' blocked here.
       ''' </summary>
       Private Sub ValidaDELETE(ByVal numHdvq As Long)


       End Sub

       ''' <summary>
       ''' Collects the names of all missing required columns into one list and raises a single
       ''' ExceptionValoresInvalidos, so the caller sees every missing column at once rather than
       ''' only the first.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objHistoricoDVQInfo As HistoricoDVQInfo)

           ' Each missing column adds its name followed by a comma; e.g. with Obra_hdvq and
           ' UserAlter_hdvq both Nothing the list becomes "Obra_hdvq,UserAlter_hdvq," and keeps
           ' the trailing comma.
           Dim strColunasObrigatorias As String = ""

           Try

               ' A reference check only: an empty string passes, because only Nothing counts as
               ' missing for the string columns.
               If (objHistoricoDVQInfo.Obra_hdvq Is Nothing) Then
                   strColunasObrigatorias = strColunasObrigatorias & "Obra_hdvq,"
               End If

               If (objHistoricoDVQInfo.ValorConf_hdvq Is Nothing) Then
                   strColunasObrigatorias = strColunasObrigatorias & "ValorConf_hdvq,"
               End If

               If (objHistoricoDVQInfo.DataAlter_hdvq = "#12:00:00 AM#") Then
                   strColunasObrigatorias = strColunasObrigatorias & "DataAlter_hdvq,"
               End If

               If (objHistoricoDVQInfo.UserAlter_hdvq Is Nothing) Then
                   strColunasObrigatorias = strColunasObrigatorias & "UserAlter_hdvq,"
               End If

               ' An empty list means every required column is present, and the method returns
               ' without throwing.
               If strColunasObrigatorias <> "" Then
                   ' The first argument is passed as an empty string, and the list of missing
                   ' columns is passed as the second.
                   Throw New ExceptionValoresInvalidos("", strColunasObrigatorias)
               End If

           Catch ex As Exception

               Throw

           End Try

       End Sub

#End Region

#Region "AddNew/Insert/Alter/Delete"

       ''' <summary>
       ''' Validates the info object, then either reuses the loaded row with the same key or appends
       ''' a new row, and copies every non-key column into it.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objHistoricoDVQInfo As HistoricoDVQInfo)

           Try

               ValidaDados(objHistoricoDVQInfo)

               ' With rows loaded, FindByPrimaryKey moves the cursor to the row matching the info
               ' object's Num_hdvq, if there is one.
               If Me.RowCount <> 0 Then

                   Me.FindByPrimaryKey(objHistoricoDVQInfo)

                   ' EOF after the search means no row has that key, so a new row is added;
                   ' otherwise the found row is overwritten in place.
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   ' With nothing loaded there is nothing to search, so a new row is always
                   ' appended.
                   MyBase.AddNew()
               End If
			    

                   ' Num_hdvq is not copied; a new row's key is left for the database identity,
                   ' and a found row keeps its own key.
                   Me.Empresa_hdvq = objHistoricoDVQInfo.Empresa_hdvq

                   Me.Obra_hdvq = objHistoricoDVQInfo.Obra_hdvq

                   Me.Processo_hdvq = objHistoricoDVQInfo.Processo_hdvq

                   Me.Parcela_hdvq = objHistoricoDVQInfo.Parcela_hdvq

                   Me.ValorConf_hdvq = objHistoricoDVQInfo.ValorConf_hdvq

                   Me.AcaoConf_hdvq = objHistoricoDVQInfo.AcaoConf_hdvq

                   Me.DataAlter_hdvq = objHistoricoDVQInfo.DataAlter_hdvq

                   Me.UserAlter_hdvq = objHistoricoDVQInfo.UserAlter_hdvq
               

           Catch ex As Exception

               Throw

           End Try

       End Sub

       ''' <summary>
       ''' Validates, inserts through the base class, and returns the key that the info object holds
       ''' afterwards, converted to Integer.
       ''' </summary>
       Public Function Insert(ByVal objHistoricoDVQInfo As HistoricoDVQInfo) As Integer

           Try

               ValidaDados(objHistoricoDVQInfo)

               ' The base Insert receives the info object; the return value below reads Num_hdvq
               ' from that object afterwards.
               MyBase.Insert(objHistoricoDVQInfo)

               ' CInt raises OverflowException when the Long key is larger than Integer.MaxValue,
               ' so keys above that range make Insert throw.
               Insert = CInt(objHistoricoDVQInfo.Num_hdvq)

           Catch ex As Exception

               Throw

           End Try

       End Function

       ''' <summary>
       ''' Validates the same required columns as Insert before the base Alter writes the row.
       ''' </summary>
       Public Sub Alter(ByVal objHistoricoDVQInfo As HistoricoDVQInfo)

           Try

               ValidaDados(objHistoricoDVQInfo)

               MyBase.Alter(objHistoricoDVQInfo)

           Catch ex As Exception

               Throw

           End Try

       End Sub


       ''' <summary>
       ''' Convenience overload that wraps the key in an info object whose other members keep their
       ''' defaults and then runs the full delete path.
       ''' </summary>
       Public Sub Delete(ByVal num_hdvq As Long)

           Try

               ValidaDELETE(num_hdvq)

               Dim obj As New HistoricoDVQInfo
               ' The key is the only member set, which is enough for the key-only DELETE command
               ' and the local row search.
               obj.Num_hdvq = num_hdvq

               Me.Delete(obj)

           Catch ex As Exception

               Throw

           End Try

       End Sub

       ''' <summary>
       ''' Deletes the row through the base class, then removes the matching row from the loaded set
       ''' so the in-memory data agrees with the table.
       ''' </summary>
       Public Sub Delete(ByVal objHistoricoDVQInfo As HistoricoDVQInfo)

           Dim helper As New HistoricoDVQ

           Try

               ValidaDELETE(objHistoricoDVQInfo.Num_hdvq)

               ' The database delete runs first; if it throws, the local set is left untouched.
               MyBase.Delete(objHistoricoDVQInfo)

               ' The local cleanup is skipped when nothing is loaded.
               If Me.RowCount <> 0 Then

                   ' Saves the cursor position and filter, because the search below moves the
                   ' cursor; RestaurarPosicaoFiltro puts them back.
                   Me.ArmazenarPosicaoEFiltro()

                   Dim objFind As New HistoricoDVQInfo

                   objFind.Num_hdvq = objHistoricoDVQInfo.Num_hdvq

                   ' Searches with a fresh info object that carries only the key.
                   Me.FindByPrimaryKey(objFind)

                   If Me.DefaultView.EOF = False Then
                       ' Removes only the current row, which is the one found by the search.
                       Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                       ' Accepts the change for that row only, so the deleted row is not sent to
                       ' the database again as a pending change.
                       Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                   End If

                   Me.RestaurarPosicaoFiltro()

               End If

           Catch ex As Exception

               Throw

           End Try

       End Sub

#End Region

#Region "GetInfoData"

       ''' <summary>
       ''' Copies the current row into a new info object. When the view has no current row,
       ''' meaning BOF or EOF is set, the object comes back with every member left at its default.
       ''' </summary>
       Public Function GetInfoData() As HistoricoDVQInfo

           Dim objHistoricoDVQInfo As New HistoricoDVQInfo

           If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
               ' Unlike AddNew, this copies the key as well, so the returned object can be passed
               ' straight to Alter or Delete.
               objHistoricoDVQInfo.Num_hdvq = Me.Num_hdvq
               objHistoricoDVQInfo.Empresa_hdvq = Me.Empresa_hdvq
               objHistoricoDVQInfo.Obra_hdvq = Me.Obra_hdvq
               objHistoricoDVQInfo.Processo_hdvq = Me.Processo_hdvq
               objHistoricoDVQInfo.Parcela_hdvq = Me.Parcela_hdvq
               objHistoricoDVQInfo.ValorConf_hdvq = Me.ValorConf_hdvq
               objHistoricoDVQInfo.AcaoConf_hdvq = Me.AcaoConf_hdvq
               objHistoricoDVQInfo.DataAlter_hdvq = Me.DataAlter_hdvq
               objHistoricoDVQInfo.UserAlter_hdvq = Me.UserAlter_hdvq
           End If

           Return objHistoricoDVQInfo

       End Function

#End Region

#Region "Where Clause"
       ''' <summary>
       ''' Builds equality conditions per column; each column property caches its WhereParameter so
       ''' that repeated reads reuse one registered condition.
       ''' </summary>
       <ComVisible(false)> Public Class WhereClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

           ''' <summary>
           ''' The tear-off is created once per clause, and every read of one of its column
           ''' properties registers a new condition.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffWhereParameter
               Get
                   If _tearOff Is Nothing Then
                       Me._tearOff = new TearOffWhereParameter(Me)
                   End If

                   Return Me._tearOff
               End Get
           End Property

           Private _tearOff As TearOffWhereParameter

         	Private _Num_hdvq_W As WhereParameter = Nothing
		''' <summary>
		''' First read registers a condition through TearOff and caches it; later reads return the
		''' cached object without adding another, until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Num_hdvq() As WhereParameter 
               Get
                   If _Num_hdvq_W Is Nothing Then
                       _Num_hdvq_W = TearOff.Num_hdvq
                   End If
                   Return _Num_hdvq_W
               End Get
           End Property
		
		Private _Empresa_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_hdvq() As WhereParameter 
               Get
                   If _Empresa_hdvq_W Is Nothing Then
                       _Empresa_hdvq_W = TearOff.Empresa_hdvq
                   End If
                   Return _Empresa_hdvq_W
               End Get
           End Property
		
		Private _Obra_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_hdvq() As WhereParameter 
               Get
                   If _Obra_hdvq_W Is Nothing Then
                       _Obra_hdvq_W = TearOff.Obra_hdvq
                   End If
                   Return _Obra_hdvq_W
               End Get
           End Property
		
		Private _Processo_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property Processo_hdvq() As WhereParameter 
               Get
                   If _Processo_hdvq_W Is Nothing Then
                       _Processo_hdvq_W = TearOff.Processo_hdvq
                   End If
                   Return _Processo_hdvq_W
               End Get
           End Property
		
		Private _Parcela_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property Parcela_hdvq() As WhereParameter 
               Get
                   If _Parcela_hdvq_W Is Nothing Then
                       _Parcela_hdvq_W = TearOff.Parcela_hdvq
                   End If
                   Return _Parcela_hdvq_W
               End Get
           End Property
		
		Private _ValorConf_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property ValorConf_hdvq() As WhereParameter 
               Get
                   If _ValorConf_hdvq_W Is Nothing Then
                       _ValorConf_hdvq_W = TearOff.ValorConf_hdvq
                   End If
                   Return _ValorConf_hdvq_W
               End Get
           End Property
		
		Private _AcaoConf_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property AcaoConf_hdvq() As WhereParameter 
               Get
                   If _AcaoConf_hdvq_W Is Nothing Then
                       _AcaoConf_hdvq_W = TearOff.AcaoConf_hdvq
                   End If
                   Return _AcaoConf_hdvq_W
               End Get
           End Property
		
		Private _DataAlter_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property DataAlter_hdvq() As WhereParameter 
               Get
                   If _DataAlter_hdvq_W Is Nothing Then
                       _DataAlter_hdvq_W = TearOff.DataAlter_hdvq
                   End If
                   Return _DataAlter_hdvq_W
               End Get
           End Property
		
		Private _UserAlter_hdvq_W As WhereParameter = Nothing
		Public ReadOnly Property UserAlter_hdvq() As WhereParameter 
               Get
                   If _UserAlter_hdvq_W Is Nothing Then
                       _UserAlter_hdvq_W = TearOff.UserAlter_hdvq
                   End If
                   Return _UserAlter_hdvq_W
               End Get
           End Property
		
		''' <summary>
		''' Clears every cached condition and flushes the query's where parameters, so the next
		''' column read registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()
		
		_Num_hdvq_W = Nothing
			_Empresa_hdvq_W = Nothing
			_Obra_hdvq_W = Nothing
			_Processo_hdvq_W = Nothing
			_Parcela_hdvq_W = Nothing
			_ValorConf_hdvq_W = Nothing
			_AcaoConf_hdvq_W = Nothing
			_DataAlter_hdvq_W = Nothing
			_UserAlter_hdvq_W = Nothing
				' Without this flush the query would keep the old conditions even though the
				' caches are empty.
				Me._entity.Query.FlushWhereParameters()
		End Sub
	
           Private _entity As BusinessEntity
           
		''' <summary>
		''' Creates a new equality WhereParameter on each property read and registers it under the
		''' entity's QuerySource; reading one property twice adds two conditions.
		''' </summary>
		<ComVisible(false)> Public class TearOffWhereParameter

               Public Sub New(ByVal clause As WhereClause)
                   Me._clause = clause
               End Sub
		
	        Public ReadOnly Property Num_hdvq() As WhereParameter
                   Get
                       ' Operand.Equal is the default operand; the parameter object carries the
                       ' column's SQL type and size from Parameters.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hdvq, Parameters.Num_hdvq, WhereParameter.Operand.Equal)
                       ' Registration happens inside the getter, so merely reading the property
                       ' changes the query.
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property Empresa_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hdvq, Parameters.Empresa_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property Obra_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_hdvq, Parameters.Obra_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property Processo_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Processo_hdvq, Parameters.Processo_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property Parcela_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Parcela_hdvq, Parameters.Parcela_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property ValorConf_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorConf_hdvq, Parameters.ValorConf_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property AcaoConf_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.AcaoConf_hdvq, Parameters.AcaoConf_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property DataAlter_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlter_hdvq, Parameters.DataAlter_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		
	        Public ReadOnly Property UserAlter_hdvq() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.UserAlter_hdvq, Parameters.UserAlter_hdvq, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
		

		Private _clause as WhereClause
           End Class
		
       End Class

#End Region	

#Region "Aggregate Clause"
       ''' <summary>
       ''' Aggregate counterpart of WhereClause: column properties cache one AggregateParameter
       ''' each, and the tear-off registers a new one on every read.
       ''' </summary>
       <ComVisible(false)> Public Class AggregateClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
           
           ''' <summary>
           ''' Created once per clause and reused; it holds only a reference back to this clause.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffAggregateParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           Private _tearOff As TearOffAggregateParameter

		
 			Private _Num_hdvq_W As AggregateParameter = Nothing
		''' <summary>
		''' Caches the first registered parameter so that repeated reads do not add duplicate
		''' aggregates.
		''' </summary>
		Public ReadOnly Property Num_hdvq() As AggregateParameter
               Get
                   If _Num_hdvq_W Is Nothing Then
                       _Num_hdvq_W = TearOff.Num_hdvq
                   End If
                   Return _Num_hdvq_W
               End Get
           End Property
			
		Private _Empresa_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_hdvq() As AggregateParameter
               Get
                   If _Empresa_hdvq_W Is Nothing Then
                       _Empresa_hdvq_W = TearOff.Empresa_hdvq
                   End If
                   Return _Empresa_hdvq_W
               End Get
           End Property
			
		Private _Obra_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_hdvq() As AggregateParameter
               Get
                   If _Obra_hdvq_W Is Nothing Then
                       _Obra_hdvq_W = TearOff.Obra_hdvq
                   End If
                   Return _Obra_hdvq_W
               End Get
           End Property
			
		Private _Processo_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property Processo_hdvq() As AggregateParameter
               Get
                   If _Processo_hdvq_W Is Nothing Then
                       _Processo_hdvq_W = TearOff.Processo_hdvq
                   End If
                   Return _Processo_hdvq_W
               End Get
           End Property
			
		Private _Parcela_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property Parcela_hdvq() As AggregateParameter
               Get
                   If _Parcela_hdvq_W Is Nothing Then
                       _Parcela_hdvq_W = TearOff.Parcela_hdvq
                   End If
                   Return _Parcela_hdvq_W
               End Get
           End Property
			
		Private _ValorConf_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property ValorConf_hdvq() As AggregateParameter
               Get
                   If _ValorConf_hdvq_W Is Nothing Then
                       _ValorConf_hdvq_W = TearOff.ValorConf_hdvq
                   End If
                   Return _ValorConf_hdvq_W
               End Get
           End Property
			
		Private _AcaoConf_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property AcaoConf_hdvq() As AggregateParameter
               Get
                   If _AcaoConf_hdvq_W Is Nothing Then
                       _AcaoConf_hdvq_W = TearOff.AcaoConf_hdvq
                   End If
                   Return _AcaoConf_hdvq_W
               End Get
           End Property
			
		Private _DataAlter_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property DataAlter_hdvq() As AggregateParameter
               Get
                   If _DataAlter_hdvq_W Is Nothing Then
                       _DataAlter_hdvq_W = TearOff.DataAlter_hdvq
                   End If
                   Return _DataAlter_hdvq_W
               End Get
           End Property
			
		Private _UserAlter_hdvq_W As AggregateParameter = Nothing
		Public ReadOnly Property UserAlter_hdvq() As AggregateParameter
               Get
                   If _UserAlter_hdvq_W Is Nothing Then
                       _UserAlter_hdvq_W = TearOff.UserAlter_hdvq
                   End If
                   Return _UserAlter_hdvq_W
               End Get
           End Property
			

		''' <summary>
		''' Drops all cached aggregate parameters and flushes them from the query, so later reads
		''' start from an empty aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_hdvq_W = Nothing
			_Empresa_hdvq_W = Nothing
			_Obra_hdvq_W = Nothing
			_Processo_hdvq_W = Nothing
			_Parcela_hdvq_W = Nothing
			_ValorConf_hdvq_W = Nothing
			_AcaoConf_hdvq_W = Nothing
			_DataAlter_hdvq_W = Nothing
			_UserAlter_hdvq_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
           Private _entity As BusinessEntity
           
		''' <summary>
		''' Every property read creates an AggregateParameter and adds it to the entity's Query;
		''' unlike where parameters, no QuerySource is passed.
		''' </summary>
		<ComVisible(false)> Public class TearOffAggregateParameter

               Public Sub New(ByVal clause As AggregateClause)
                   Me._clause = clause
               End Sub
			
	        Public ReadOnly Property Num_hdvq() As AggregateParameter
                   Get
                       ' Reading this property through the tear-off directly, rather than through
                       ' the cached clause property, adds another aggregate each time.
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_hdvq, Parameters.Num_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property Empresa_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hdvq, Parameters.Empresa_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property Obra_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_hdvq, Parameters.Obra_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property Processo_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Processo_hdvq, Parameters.Processo_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property Parcela_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_hdvq, Parameters.Parcela_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property ValorConf_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorConf_hdvq, Parameters.ValorConf_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property AcaoConf_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcaoConf_hdvq, Parameters.AcaoConf_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property DataAlter_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlter_hdvq, Parameters.DataAlter_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
	        Public ReadOnly Property UserAlter_hdvq() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UserAlter_hdvq, Parameters.UserAlter_hdvq)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property
			
        
           Private _clause as AggregateClause
           End Class

       End Class
#End Region	

       ''' <summary>
       ''' Wraps one JoinParameter for this table, adding result columns and join conditions to it;
       ''' conditions are keyed by column text, so asking again returns the existing condition.
       ''' </summary>
       <ComVisible(false)> Public Class JoinClause
           Public Sub New(ByVal JParameter As JoinParameter)
               Me._joinparameter = JParameter
           End Sub
		
           ''' <summary>
           ''' Lazily creates the tear-off over the same JoinParameter, so both objects read and
           ''' write one JoinConditions dictionary.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffJoinParameter
               Get
                   If (_tearOff Is Nothing) Then
                       _tearOff = new TearOffJoinParameter(Me._joinparameter)
                   End If

                   Return _tearOff
               End Get
           End Property
		
           Private _tearOff As TearOffJoinParameter

           Private _joinparameter As JoinParameter

           ''' <summary>
           ''' Adds a column from the joined table to the result set of the wrapped join.
           ''' </summary>
           Public Sub AddResultColumn(ByVal ColumnName As String)
               _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
           End Sub

           Public Sub ClearResultColumn()
               _joinparameter.ClearResultColumnFromJoinedTable()
           End Sub

           ''' <summary>
           ''' Empties the join's condition dictionary and the cached properties together; clearing
           ''' only one of them would leave the cached properties pointing at conditions no longer
           ''' in the join.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               _joinparameter.JoinConditions.Clear()
               _Num_hdvq_J = Nothing
               _Empresa_hdvq_J = Nothing
               _Obra_hdvq_J = Nothing
               _Processo_hdvq_J = Nothing
               _Parcela_hdvq_J = Nothing
               _ValorConf_hdvq_J = Nothing
               _AcaoConf_hdvq_J = Nothing
               _DataAlter_hdvq_J = Nothing
               _UserAlter_hdvq_J = Nothing
           End Sub
		
		''' <summary>
		''' Returns the condition for ColumnParameter, creating it only if its key is not already
		''' present; Operand is applied only when a new condition is created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,Optional ByVal Operand As WhereParameter.Operand=WhereParameter.Operand.Equal) As JoinCondition
               Dim join As JoinCondition
               Dim strFromParameter As String
               ' With no source clause, the key is the bare column name, e.g. "@Obra_hdvq" becomes
               ' "Obra_hdvq".
               If FromJoinClause Is Nothing Then
                   strFromParameter = ColumnParameter.Name.Replace("@", "")
               Else
                   ' With a source clause, the key is qualified by that clause's alias, e.g. alias
                   ' H and @Obra_hdvq give "[H].[Obra_hdvq]".
                   strFromParameter = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
               End If

               ' An existing condition is returned as is, so repeated calls never add a duplicate
               ' key and never change the operand.
               If _joinparameter.JoinConditions.ContainsKey(strFromParameter) Then
                   join = _joinparameter.JoinConditions.Item(strFromParameter)
               Else
                   ' The new condition gets the computed key, an empty string and False, with
                   ' Nothing for both trailing arguments.
                   join = New JoinCondition(strFromParameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
                   _joinparameter.AddJoinCondition(join)
               End If

               Return join
           End Function


		Private _Num_hdvq_J As JoinCondition = Nothing
		''' <summary>
		''' Caches the condition from the tear-off; because the tear-off checks the dictionary
		''' first, a new JoinClause over the same join still finds the same condition.
		''' </summary>
		Public ReadOnly Property Num_hdvq() As JoinCondition 
               	Get
                   	If _Num_hdvq_J Is Nothing Then
                       	_Num_hdvq_J = TearOff.Num_hdvq
                   	End If
                   	Return _Num_hdvq_J
               	End Get
           	End Property
		
		Private _Empresa_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property Empresa_hdvq() As JoinCondition 
               	Get
                   	If _Empresa_hdvq_J Is Nothing Then
                       	_Empresa_hdvq_J = TearOff.Empresa_hdvq
                   	End If
                   	Return _Empresa_hdvq_J
               	End Get
           	End Property
		
		Private _Obra_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property Obra_hdvq() As JoinCondition 
               	Get
                   	If _Obra_hdvq_J Is Nothing Then
                       	_Obra_hdvq_J = TearOff.Obra_hdvq
                   	End If
                   	Return _Obra_hdvq_J
               	End Get
           	End Property
		
		Private _Processo_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property Processo_hdvq() As JoinCondition 
               	Get
                   	If _Processo_hdvq_J Is Nothing Then
                       	_Processo_hdvq_J = TearOff.Processo_hdvq
                   	End If
                   	Return _Processo_hdvq_J
               	End Get
           	End Property
		
		Private _Parcela_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property Parcela_hdvq() As JoinCondition 
               	Get
                   	If _Parcela_hdvq_J Is Nothing Then
                       	_Parcela_hdvq_J = TearOff.Parcela_hdvq
                   	End If
                   	Return _Parcela_hdvq_J
               	End Get
           	End Property
		
		Private _ValorConf_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property ValorConf_hdvq() As JoinCondition 
               	Get
                   	If _ValorConf_hdvq_J Is Nothing Then
                       	_ValorConf_hdvq_J = TearOff.ValorConf_hdvq
                   	End If
                   	Return _ValorConf_hdvq_J
               	End Get
           	End Property
		
		Private _AcaoConf_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property AcaoConf_hdvq() As JoinCondition 
               	Get
                   	If _AcaoConf_hdvq_J Is Nothing Then
                       	_AcaoConf_hdvq_J = TearOff.AcaoConf_hdvq
                   	End If
                   	Return _AcaoConf_hdvq_J
               	End Get
           	End Property
		
		Private _DataAlter_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property DataAlter_hdvq() As JoinCondition 
               	Get
                   	If _DataAlter_hdvq_J Is Nothing Then
                       	_DataAlter_hdvq_J = TearOff.DataAlter_hdvq
                   	End If
                   	Return _DataAlter_hdvq_J
               	End Get
           	End Property
		
		Private _UserAlter_hdvq_J As JoinCondition = Nothing
		Public ReadOnly Property UserAlter_hdvq() As JoinCondition 
               	Get
                   	If _UserAlter_hdvq_J Is Nothing Then
                       	_UserAlter_hdvq_J = TearOff.UserAlter_hdvq
                   	End If
                   	Return _UserAlter_hdvq_J
               	End Get
           	End Property
		
		''' <summary>
		''' Returns the join condition for each column, creating it with table name "HistoricoDVQ"
		''' and Operand.Equal only when the column name is not yet a key in the dictionary.
		''' </summary>
		<ComVisible(false)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    ' The lookup key is the plain column name, the same key AddJoinCondition uses
				    ' when it has no source clause.
				    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.Num_hdvq)
					Else
						' Unlike AddJoinCondition, this creation passes "HistoricoDVQ" as the last
						' argument instead of Nothing.
						where = new JoinCondition(ColumnNames.Num_hdvq, Parameters.Num_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property Empresa_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_hdvq)
					Else
						where = new JoinCondition(ColumnNames.Empresa_hdvq, Parameters.Empresa_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property Obra_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.Obra_hdvq)
					Else
						where = new JoinCondition(ColumnNames.Obra_hdvq, Parameters.Obra_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property Processo_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.Processo_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.Processo_hdvq)
					Else
						where = new JoinCondition(ColumnNames.Processo_hdvq, Parameters.Processo_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property Parcela_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.Parcela_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.Parcela_hdvq)
					Else
						where = new JoinCondition(ColumnNames.Parcela_hdvq, Parameters.Parcela_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property ValorConf_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorConf_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.ValorConf_hdvq)
					Else
						where = new JoinCondition(ColumnNames.ValorConf_hdvq, Parameters.ValorConf_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property AcaoConf_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.AcaoConf_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.AcaoConf_hdvq)
					Else
						where = new JoinCondition(ColumnNames.AcaoConf_hdvq, Parameters.AcaoConf_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property DataAlter_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlter_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.DataAlter_hdvq)
					Else
						where = new JoinCondition(ColumnNames.DataAlter_hdvq, Parameters.DataAlter_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		
			Public ReadOnly Property UserAlter_hdvq() As JoinCondition
				Get
				    Dim where As JoinCondition
				    If _clause.JoinConditions.ContainsKey(ColumnNames.UserAlter_hdvq) Then
						where = _clause.JoinConditions(ColumnNames.UserAlter_hdvq)
					Else
						where = new JoinCondition(ColumnNames.UserAlter_hdvq, Parameters.UserAlter_hdvq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoDVQ")
						_clause.AddJoinCondition(where)
					End If
					
                       Return where
                   End Get
               End Property 
		

               Private _clause As JoinParameter
		End Class
				
		
	End Class


	''' <summary>
	''' Indexer over the registered joins, keyed by joined alias; each read wraps the stored
	''' JoinParameter in a new JoinClause.
	''' </summary>
	<ComVisible(false)> Public class JoinsProxy
		inherits ListJoinsParameter
       
		Default Public ReadOnly property Item(ByVal JoinedAlias As String ) As JoinClause  
               get
               	' An unknown alias returns Nothing rather than raising, so callers must check the
               	' result.
               	If MyBase.Contains(JoinedAlias) Then
                       ' A fresh JoinClause is returned each time, so its cached condition fields
                       ' do not carry over between reads, but the conditions in the shared
                       ' JoinParameter do.
                       return New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       Return Nothing
                   End If
               end get
           end Property
	end Class
	
#Region "Parameters"
       ''' <summary>
       ''' Parameter factories named "@" plus the column name; GetInsertCommand removes the "@" to
       ''' recover column names, so a renamed parameter changes the generated SQL.
       ''' </summary>
       <ComVisible(false)> Public Class Parameters 
	
		
		''' <summary>
		''' Each read calls CriaADODBAParameter again with BigInt; size 0 is passed for every
		''' fixed-width type in this class.
		''' </summary>
		Public Shared ReadOnly Property Num_hdvq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_hdvq", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property Empresa_hdvq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_hdvq", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property Obra_hdvq As UAUADODB.Parameter
			Get
				' VarChar with size 5; the same size is used for ValorConf_hdvq.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_hdvq", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property Processo_hdvq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Processo_hdvq", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property Parcela_hdvq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Parcela_hdvq", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property ValorConf_hdvq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorConf_hdvq", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property AcaoConf_hdvq As UAUADODB.Parameter
			Get
				' Bit type, matching the Boolean property AcaoConf_hdvq.
				Return UAUADODBUtil.CriaADODBAParameter("@AcaoConf_hdvq", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property DataAlter_hdvq As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlter_hdvq", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property UserAlter_hdvq As UAUADODB.Parameter
			Get
				' VarChar with size 8, the largest declared size among these parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@UserAlter_hdvq", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
       End Class
#End Region	

#Region "MyFields"
       ''' <summary>
       ''' Plain holder of one UAUADODB.Field per column; it is only passed to GetField by the typed
       ''' properties and performs no logic itself.
       ''' </summary>
       Private class MyFields
	
		
		Public Property Num_hdvq As UAUADODB.Field
			Get
				Return _Num_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_Num_hdvq = Value
			End Set
			End Property
			Private _Num_hdvq As UAUADODB.Field
		
		
		
		Public Property Empresa_hdvq As UAUADODB.Field
			Get
				Return _Empresa_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_Empresa_hdvq = Value
			End Set
			End Property
			Private _Empresa_hdvq As UAUADODB.Field
		
		
		
		Public Property Obra_hdvq As UAUADODB.Field
			Get
				Return _Obra_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_Obra_hdvq = Value
			End Set
			End Property
			Private _Obra_hdvq As UAUADODB.Field
		
		
		
		Public Property Processo_hdvq As UAUADODB.Field
			Get
				Return _Processo_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_Processo_hdvq = Value
			End Set
			End Property
			Private _Processo_hdvq As UAUADODB.Field
		
		
		
		Public Property Parcela_hdvq As UAUADODB.Field
			Get
				Return _Parcela_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_Parcela_hdvq = Value
			End Set
			End Property
			Private _Parcela_hdvq As UAUADODB.Field
		
		
		
		Public Property ValorConf_hdvq As UAUADODB.Field
			Get
				Return _ValorConf_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_ValorConf_hdvq = Value
			End Set
			End Property
			Private _ValorConf_hdvq As UAUADODB.Field
		
		
		
		Public Property AcaoConf_hdvq As UAUADODB.Field
			Get
				Return _AcaoConf_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_AcaoConf_hdvq = Value
			End Set
			End Property
			Private _AcaoConf_hdvq As UAUADODB.Field
		
		
		
		Public Property DataAlter_hdvq As UAUADODB.Field
			Get
				Return _DataAlter_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_DataAlter_hdvq = Value
			End Set
			End Property
			Private _DataAlter_hdvq As UAUADODB.Field
		
		
		
		Public Property UserAlter_hdvq As UAUADODB.Field
			Get
				Return _UserAlter_hdvq
			End Get
			Set(value As UAUADODB.Field)
				_UserAlter_hdvq = Value
			End Set
			End Property
			Private _UserAlter_hdvq As UAUADODB.Field
		
       End Class
#End Region	
	
   End Class
#End If
