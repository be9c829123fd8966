' Maps the TipoCombustivel table onto a UAUADODB-based entity. Typed and string properties read
' and write the current row's columns, and the Parameters class supplies one UAUADODB parameter
' per column for the SQL built here. The Where, Aggregate and Joins members build query conditions
' by adding parameters to the base entity's Query, and each caches one object per column until it
' is reset. Insert, update and delete commands are built from CreateParameters or from the key
' parameter alone. The Info-based methods validate a TipoCombustivelInfo, pass it to the base
' class and keep the loaded rows in step, while GetInfoData copies the current row back out.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract base for the entity, which the code refers to as TipoCombustivel when it needs the
''' concrete Parameters class or a new instance.
''' </summary>
Public MustInherit Class _TipoCombustivel
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is used as the table name in every SELECT, INSERT and DELETE built below,
		' and as the source when where parameters are registered.
		Me.QuerySource = "TipoCombustivel"
	End Sub

#Region "Where Clause"
   ''' <summary>
   ''' Holds the where conditions for one entity. Each column property is created on first use and
   ''' reused after that, so reading it again does not add a second condition to the query.
   ''' </summary>
   <ComVisible(false)>Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	''' <summary>
	''' The tear-off is created once per clause. It is the only path the cached properties below use
	''' to create and register a new WhereParameter.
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
	''' <summary>
	''' Unlike the cached properties of WhereClause, every read of a property here builds a new
	''' WhereParameter and registers it with the entity's Query. Reading Codigo_TComb twice
	''' therefore adds two conditions on that column.
	''' </summary>
	<ComVisible(false)>Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Codigo_TComb() As WhereParameter
			Get
				' The operand defaults to Equal. A caller can still change the returned object,
				' because the same instance is what gets registered with the query.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_TComb, Parameters.Codigo_TComb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_TComb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_TComb, Parameters.Descricao_TComb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_TComb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_TComb, Parameters.DataAlt_TComb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TComb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_TComb, Parameters.UsrAlt_TComb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_TComb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_TComb, Parameters.AtInat_TComb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
#End Region	

	''' <summary>
	''' Reading this the first time registers an Equal condition on Codigo_TComb through the
	''' tear-off. Later reads return that same object until WhereClauseReset clears the cache.
	''' </summary>
	Public ReadOnly Property Codigo_TComb() As WhereParameter 
		Get
			If _Codigo_TComb_W Is Nothing Then
				_Codigo_TComb_W = TearOff.Codigo_TComb
			End If
			Return _Codigo_TComb_W
		End Get
	End Property

	Public ReadOnly Property Descricao_TComb() As WhereParameter 
		Get
			If _Descricao_TComb_W Is Nothing Then
				_Descricao_TComb_W = TearOff.Descricao_TComb
			End If
			Return _Descricao_TComb_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_TComb() As WhereParameter 
		Get
			If _DataAlt_TComb_W Is Nothing Then
				_DataAlt_TComb_W = TearOff.DataAlt_TComb
			End If
			Return _DataAlt_TComb_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_TComb() As WhereParameter 
		Get
			If _UsrAlt_TComb_W Is Nothing Then
				_UsrAlt_TComb_W = TearOff.UsrAlt_TComb
			End If
			Return _UsrAlt_TComb_W
		End Get
	End Property

	Public ReadOnly Property AtInat_TComb() As WhereParameter 
		Get
			If _AtInat_TComb_W Is Nothing Then
				_AtInat_TComb_W = TearOff.AtInat_TComb
			End If
			Return _AtInat_TComb_W
		End Get
	End Property

	Private _Codigo_TComb_W As WhereParameter = Nothing
	Private _Descricao_TComb_W As WhereParameter = Nothing
	Private _DataAlt_TComb_W As WhereParameter = Nothing
	Private _UsrAlt_TComb_W As WhereParameter = Nothing
	Private _AtInat_TComb_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the query's where list must be cleared together. If only the cache
		''' were cleared, the old conditions would stay in the query and the next read would add
		''' duplicates. If only the query were flushed, the cached objects would be returned without
		''' being registered again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_TComb_W = Nothing
		_Descricao_TComb_W = Nothing
		_DataAlt_TComb_W = Nothing
		_UsrAlt_TComb_W = Nothing
		_AtInat_TComb_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

	Private _entity as BusinessEntity
	Private _tearOff As TearOffWhereParameter
   End Class	

   ''' <summary>
   ''' One WhereClause is created per entity and shared by every caller. Conditions accumulate in
   ''' the entity's Query until WhereClauseReset runs.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
    Get
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
        End If
   	
           Return _whereClause
    End Get
   End Property

   Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
   ''' <summary>
   ''' Works like WhereClause, but registers AggregateParameter objects through
   ''' AddAggregateParameter and caches one per column until AggregateClauseReset.
   ''' </summary>
   <ComVisible(false)>Public Class AggregateClause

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

#Region "TearOff's"
	<ComVisible(false)>Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	''' <summary>
	''' Each read builds and registers a new AggregateParameter, so repeated reads through the
	''' tear-off add repeated aggregates.
	''' </summary>
	Public ReadOnly Property Codigo_TComb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_TComb, Parameters.Codigo_TComb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Descricao_TComb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_TComb, Parameters.Descricao_TComb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_TComb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_TComb, Parameters.DataAlt_TComb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_TComb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_TComb, Parameters.UsrAlt_TComb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AtInat_TComb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_TComb, Parameters.AtInat_TComb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
#End Region	

	''' <summary>
	''' The first read registers the aggregate for this column, and later reads return the same
	''' object.
	''' </summary>
	Public ReadOnly Property Codigo_TComb() As AggregateParameter 
		Get
			If _Codigo_TComb_W Is Nothing Then
				_Codigo_TComb_W = TearOff.Codigo_TComb
			End If
			Return _Codigo_TComb_W
		End Get
	End Property

	Public ReadOnly Property Descricao_TComb() As AggregateParameter 
		Get
			If _Descricao_TComb_W Is Nothing Then
				_Descricao_TComb_W = TearOff.Descricao_TComb
			End If
			Return _Descricao_TComb_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_TComb() As AggregateParameter 
		Get
			If _DataAlt_TComb_W Is Nothing Then
				_DataAlt_TComb_W = TearOff.DataAlt_TComb
			End If
			Return _DataAlt_TComb_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_TComb() As AggregateParameter 
		Get
			If _UsrAlt_TComb_W Is Nothing Then
				_UsrAlt_TComb_W = TearOff.UsrAlt_TComb
			End If
			Return _UsrAlt_TComb_W
		End Get
	End Property

	Public ReadOnly Property AtInat_TComb() As AggregateParameter 
		Get
			If _AtInat_TComb_W Is Nothing Then
				_AtInat_TComb_W = TearOff.AtInat_TComb
			End If
			Return _AtInat_TComb_W
		End Get
	End Property

	Private _Codigo_TComb_W As AggregateParameter = Nothing
	Private _Descricao_TComb_W As AggregateParameter = Nothing
	Private _DataAlt_TComb_W As AggregateParameter = Nothing
	Private _UsrAlt_TComb_W As AggregateParameter = Nothing
	Private _AtInat_TComb_W As AggregateParameter = Nothing

		''' <summary>
		''' This clears the cached aggregate objects and flushes the query's aggregate list, so the
		''' next property read registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Codigo_TComb_W = Nothing
	_Descricao_TComb_W = Nothing
	_DataAlt_TComb_W = Nothing
	_UsrAlt_TComb_W = Nothing
	_AtInat_TComb_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	Private _entity as BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   End Class	

   ''' <summary>
   ''' Created lazily once per entity and then shared, like Where.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
    Get
           If _aggregateClause Is Nothing Then
               _aggregateClause = New AggregateClause(Me)
        End If
   	
           Return _aggregateClause
    End Get
   End Property

   Private _aggregateClause as AggregateClause = Nothing
#End Region	

''' <summary>
''' Builds a positional INSERT with one bracketed column and one "?" placeholder for each parameter
''' added by CreateParameters. Values bind by position, so the column order here and the parameter
''' order must stay the same.
''' </summary>
Protected Overrides Function GetInsertCommand() as UAUADODB.Command
	dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()

       dim strParam as StringBuilder = new StringBuilder
       dim strValues as StringBuilder = new StringBuilder


	cmd.CommandType = CommandTypeEnum.adCmdText
	
	CreateParameters(cmd)
	
       ' Each parameter name loses its "@" to become the column name. For example, "@Codigo_TComb"
       ' becomes "[Codigo_TComb],", and each pass adds "?," to the values list.
       For Each p As UAUADODB.Parameter In cmd.Parameters
        strParam.Append("[")
           strParam.Append(p.Name.Replace("@",""))
           strParam.Append("],")
           strValues.Append("?,")
       Next
	
       ' The ToString(0, Length - 1) calls drop the trailing comma, which gives
       ' "([Codigo_TComb],...,[AtInat_TComb]) VALUES (?,?,?,?,?)". CreateParameters always appends
       ' five parameters, so the builders are never empty here.
       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParam.ToString(0, strParam.Length - 1), strValues.ToString(0, strValues.Length - 1))
	
    return cmd
   End Function


''' <summary>
''' All five column parameters are attached in CreateParameters order, and the base GetSQLUpdate
''' turns that collection into the UPDATE text.
''' </summary>
Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
	dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()


	cmd.CommandType = CommandTypeEnum.adCmdText
	
	CreateParameters(cmd)
	
	cmd.CommandText = GetSQLUpdate(cmd.Parameters)

  return cmd
   End Function


''' <summary>
''' Only the key parameter is attached. The declaration text produced from the command goes first,
''' then the DELETE statement, whose filter comes from GetWherePrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
   	  
       dim strSql as StringBuilder = new StringBuilder()
   	
	dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()


	cmd.CommandType = CommandTypeEnum.adCmdText
	
	cmd.Parameters.Append(Parameters.Codigo_TComb)
	
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

       
       ' The concatenation appends to the existing CommandText, so the declaration text set just
       ' above is kept in front of the DELETE.
       cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

	return cmd	
   End Function

''' <summary>
''' Both GetInsertCommand and GetUpdateCommand rely on this order, so a column added here changes
''' the INSERT column list and the update parameters together.
''' </summary>
Private Sub CreateParameters(cmd as UAUADODB.Command)

	cmd.Parameters.Append(Parameters.Codigo_TComb)
	cmd.Parameters.Append(Parameters.Descricao_TComb)
	cmd.Parameters.Append(Parameters.DataAlt_TComb)
	cmd.Parameters.Append(Parameters.UsrAlt_TComb)
	cmd.Parameters.Append(Parameters.AtInat_TComb)
End Sub

#Region "_CollectionBase" 

Public Overrides Sub AddNew()
	MyBase.AddNew()
		
   End Sub
     
   ''' <summary>
   ''' Loads every row of the table with no filter. A null parameter list is passed because the
   ''' statement has no placeholders.
   ''' </summary>
   Public Function LoadAll() As Boolean
   	Dim [paramArray] As ListDictionary = Nothing

       Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray])
   End Function

''' <summary>
''' The dictionary maps a new Codigo_TComb parameter object to the key value. Its declaration text
''' goes before the SELECT, and the filter itself comes from GetWherePrimaryKey.
''' </summary>
Public Overridable Function LoadByPrimaryKey([Codigo_TComb] As String) As Boolean		

	Dim [paramArray] As ListDictionary = new ListDictionary()
	Dim strSql as string = ""
	[paramArray].Add(Parameters.Codigo_TComb,   [Codigo_TComb])

	strSql = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])			

	strSql = strSql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
	

	
	strSql = strSql + Me.GetWherePrimaryKey()

	Return MyBase.LoadFromSql(strSql, [paramArray])
End Function

#End Region

#Region "Properties" 

''' <summary>
''' Holds one UAUADODB.Field slot per column, and each typed property passes its slot to the base
''' GetField together with the column name.
''' </summary>
Private fields As MyFields = New MyFields()

#Region "ColumnNames"
   ''' <summary>
   ''' Constant column names that are used when building where, aggregate and join parameters.
   ''' </summary>
   <ComVisible(false)>Public Class ColumnNames
	
	Public Const [Codigo_TComb] As String = "Codigo_TComb"
	Public Const [Descricao_TComb] As String = "Descricao_TComb"
	Public Const [DataAlt_TComb] As String = "DataAlt_TComb"
	Public Const [UsrAlt_TComb] As String = "UsrAlt_TComb"
	Public Const [AtInat_TComb] As String = "AtInat_TComb"

   End Class


   ''' <summary>
   ''' The Static local keeps one TipoCombustivelColumnNames for each entity instance and creates it
   ''' on the first call.
   ''' </summary>
   Public Function ColumnNamesCOM() As TipoCombustivelColumnNames
       Static objColumnNames As TipoCombustivelColumnNames

       If objColumnNames Is Nothing Then
           objColumnNames = New TipoCombustivelColumnNames
       End If

       Return objColumnNames
   End Function

   ''' <summary>
   ''' Returns the same names as the ColumnNames constants, but as read-only properties on a class
   ''' marked ComClass.
   ''' </summary>
   <ComClass()>Public Class TipoCombustivelColumnNames

	Public ReadOnly Property [Codigo_TComb]() As String
		Get
			 return "Codigo_TComb"
		End Get
	End Property

	Public ReadOnly Property [Descricao_TComb]() As String
		Get
			 return "Descricao_TComb"
		End Get
	End Property

	Public ReadOnly Property [DataAlt_TComb]() As String
		Get
			 return "DataAlt_TComb"
		End Get
	End Property

	Public ReadOnly Property [UsrAlt_TComb]() As String
		Get
			 return "UsrAlt_TComb"
		End Get
	End Property

	Public ReadOnly Property [AtInat_TComb]() As String
		Get
			 return "AtInat_TComb"
		End Get
	End Property

   End Class

#End Region	

''' <summary>
''' The typed properties read and write the current row of the loaded data through the base
''' GetX/SetX helpers, converting to the column's .NET type.
''' </summary>
Public Overridable Property [Codigo_TComb]() As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_TComb, "Codigo_TComb"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.Codigo_TComb, "Codigo_TComb"), Value)
	End Set
End Property

Public Overridable Property [Descricao_TComb]() As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_TComb, "Descricao_TComb"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.Descricao_TComb, "Descricao_TComb"), Value)
	End Set
End Property

Public Overridable Property [DataAlt_TComb]() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_TComb, "DataAlt_TComb"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_TComb, "DataAlt_TComb"), Value)
	End Set
End Property

Public Overridable Property [UsrAlt_TComb]() As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_TComb, "UsrAlt_TComb"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_TComb, "UsrAlt_TComb"), Value)
	End Set
End Property

Public Overridable Property [AtInat_TComb]() As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AtInat_TComb, "AtInat_TComb"))
	End Get
	Set(ByVal Value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(Me.fields.AtInat_TComb, "AtInat_TComb"), Value)
	End Set
End Property

#Region "String Properties" 

''' <summary>
''' The string properties use String.Empty for null in both directions. Reading a null column gives
''' "", and writing "" sets the column to null, so an empty string cannot be stored as a value.
''' </summary>
Public Overridable Property [s_Codigo_TComb]() As String
	Get
		If Me.IsColumnNull("Codigo_TComb") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_TComb, "Codigo_TComb"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("Codigo_TComb")
		Else
			' Any non-empty text goes through the base string conversion and then through the
			' typed Codigo_TComb setter.
			Me.[Codigo_TComb] =  MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property [s_Descricao_TComb]() As String
	Get
		If Me.IsColumnNull("Descricao_TComb") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_TComb, "Descricao_TComb"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("Descricao_TComb")
		Else
			Me.[Descricao_TComb] =  MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property [s_DataAlt_TComb]() As String
	Get
		If Me.IsColumnNull("DataAlt_TComb") Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_TComb, "DataAlt_TComb"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("DataAlt_TComb")
		Else
			' Non-empty text is converted to a DateTime by the base SetDateTimeAsString before it
			' is assigned.
			Me.[DataAlt_TComb] =  MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property

Public Overridable Property [s_UsrAlt_TComb]() As String
	Get
		If Me.IsColumnNull("UsrAlt_TComb") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_TComb, "UsrAlt_TComb"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("UsrAlt_TComb")
		Else
			Me.[UsrAlt_TComb] =  MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property [s_AtInat_TComb]() As String
	Get
		If Me.IsColumnNull("AtInat_TComb") Then
			Return String.Empty
		Else
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AtInat_TComb, "AtInat_TComb"))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull("AtInat_TComb")
		Else
			' Non-empty text is converted to a Boolean by the base SetBooleanAsString, and only ""
			' maps to a null bit.
			Me.[AtInat_TComb] =  MyBase.SetBooleanAsString(value)
		End If
	End Set
End Property


#End Region	

#End Region

#Region "Fields Struct"
''' <summary>
''' Holds one field per column, and each is passed to the base GetField by the typed and string
''' properties.
''' </summary>
Private Class MyFields
		Public Property [Codigo_TComb]() As UAUADODB.Field
		Get
			Return _Codigo_TComb
		End Get
		Set(ByVal Value As UAUADODB.Field) 
			_Codigo_TComb = Value
		End Set
	End Property
	Public Property [Descricao_TComb]() As UAUADODB.Field
		Get
			Return _Descricao_TComb
		End Get
		Set(ByVal Value As UAUADODB.Field) 
			_Descricao_TComb = Value
		End Set
	End Property
	Public Property [DataAlt_TComb]() As UAUADODB.Field
		Get
			Return _DataAlt_TComb
		End Get
		Set(ByVal Value As UAUADODB.Field) 
			_DataAlt_TComb = Value
		End Set
	End Property
	Public Property [UsrAlt_TComb]() As UAUADODB.Field
		Get
			Return _UsrAlt_TComb
		End Get
		Set(ByVal Value As UAUADODB.Field) 
			_UsrAlt_TComb = Value
		End Set
	End Property
	Public Property [AtInat_TComb]() As UAUADODB.Field
		Get
			Return _AtInat_TComb
		End Get
		Set(ByVal Value As UAUADODB.Field) 
			_AtInat_TComb = Value
		End Set
	End Property
	Private _Codigo_TComb As UAUADODB.Field
	Private _Descricao_TComb As UAUADODB.Field
	Private _DataAlt_TComb As UAUADODB.Field
	Private _UsrAlt_TComb As UAUADODB.Field
	Private _AtInat_TComb As UAUADODB.Field		

End Class
#End Region	

''' <summary>
''' This moves the cursor by rewinding and then stepping forward, so the cost grows with Index.
''' For example, Item(2) rewinds and calls MoveNext twice, which lands on the third row. Any
''' Index of 0 or less goes to the first row. Any Index of RowCount or more steps RowCount - 1
''' times, which leaves the cursor on the last row.
''' </summary>
Public Sub Item (Index As Integer)
   	
	' With no rows, RowCount is 0 and this branch runs. The loop goes from 0 to -2, so it never
	' runs, and the cursor is only rewound.
	If Index >= Me.RowCount Then
		Me.Rewind()

		For i As Integer = 0 To (Me.RowCount - 2)
			Me.MoveNext()
		Next
	Else
		If Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i As Integer = 0 To (Index - 1)
				Me.MoveNext()
			Next
		End If
	End If
	End Sub

#Region "Parameters"
''' <summary>
''' Each property call creates a new Parameter, so every command or dictionary gets its own
''' parameter objects. Codigo_TComb allows 5 characters, Descricao_TComb 40 and UsrAlt_TComb 8,
''' while the DateTime and Bit parameters pass size 0.
''' </summary>
<ComVisible(false)>Public Class Parameters
	
	Public Shared ReadOnly Property [Codigo_TComb]() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Codigo_TComb", SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property [Descricao_TComb]() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Descricao_TComb", SqlDbType.VarChar, 40)
		End Get
	End Property

	Public Shared ReadOnly Property [DataAlt_TComb]() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_TComb", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property [UsrAlt_TComb]() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_TComb", SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property [AtInat_TComb]() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@AtInat_TComb", SqlDbType.Bit, 0)
		End Get
	End Property


End Class
#End Region	
#Region "JoinClause"
   ''' <summary>
   ''' Wraps one JoinParameter and exposes this table's columns as join conditions, each cached on
   ''' this wrapper after its first read.
   ''' </summary>
   <ComVisible(false)>Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	Public ReadOnly Property TearOff() As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' The result-column calls pass straight through to the wrapped JoinParameter and do not touch
	''' the cached conditions.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' This clears the conditions and the cached fields together, so the next property read creates
	''' and registers a new condition instead of returning one that is no longer in the list.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Codigo_TComb_J = Nothing
		_Descricao_TComb_J = Nothing
		_DataAlt_TComb_J = Nothing
		_UsrAlt_TComb_J = Nothing
		_AtInat_TComb_J = Nothing
	End Sub

	''' <summary>
	''' Adds a join condition keyed by column text, or returns the existing one. If a condition with
	''' that key already exists, the Operand argument is ignored and the existing condition is
	''' returned unchanged.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim jc As JoinCondition
		Dim strColumn As String

		' Without a source clause the key is the bare column name. With a source clause it is
		' qualified by that clause's alias. For example, alias "T2" with "@Codigo_TComb" gives
		' "[T2].[Codigo_TComb]".
		If FromJoinClause Is Nothing Then
			strColumn = ColumnParameter.Name.Replace("@", "")
		Else
			strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		If _joinparameter.JoinConditions.ContainsKey(strColumn) Then
			jc = _joinparameter.JoinConditions(strColumn)
		Else
			jc = New JoinCondition(strColumn, ColumnParameter, "", Operand, false, nothing, nothing)
			_joinparameter.AddJoinCondition(jc)
		End If

		Return jc
	End Function

#Region "TearOff's"
	''' <summary>
	''' Each property looks up its bare column name in the JoinParameter's conditions. If the name
	''' is missing, the property creates an Equal condition bound to the TipoCombustivel table and
	''' adds it.
	''' </summary>
	<ComVisible(false)>Public Class TearOffJoinParameter

		Public ReadOnly Property [Codigo_TComb]() As JoinCondition
			Get
				Dim jc As JoinCondition

				' Because lookup is by name, repeated reads return one shared condition per
				' column, even from different JoinClause wrappers over the same JoinParameter.
				If _clause.JoinConditions.ContainsKey("Codigo_TComb") Then
					jc = _clause.JoinConditions("Codigo_TComb")
				Else
					jc = New JoinCondition("Codigo_TComb", TipoCombustivel.Parameters.Codigo_TComb, "", WhereParameter.Operand.Equal, false, nothing, "TipoCombustivel")
					_clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property

		Public ReadOnly Property [Descricao_TComb]() As JoinCondition
			Get
				Dim jc As JoinCondition

				If _clause.JoinConditions.ContainsKey("Descricao_TComb") Then
					jc = _clause.JoinConditions("Descricao_TComb")
				Else
					jc = New JoinCondition("Descricao_TComb", TipoCombustivel.Parameters.Descricao_TComb, "", WhereParameter.Operand.Equal, false, nothing, "TipoCombustivel")
					_clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property

		Public ReadOnly Property [DataAlt_TComb]() As JoinCondition
			Get
				Dim jc As JoinCondition

				If _clause.JoinConditions.ContainsKey("DataAlt_TComb") Then
					jc = _clause.JoinConditions("DataAlt_TComb")
				Else
					jc = New JoinCondition("DataAlt_TComb", TipoCombustivel.Parameters.DataAlt_TComb, "", WhereParameter.Operand.Equal, false, nothing, "TipoCombustivel")
					_clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_TComb]() As JoinCondition
			Get
				Dim jc As JoinCondition

				If _clause.JoinConditions.ContainsKey("UsrAlt_TComb") Then
					jc = _clause.JoinConditions("UsrAlt_TComb")
				Else
					jc = New JoinCondition("UsrAlt_TComb", TipoCombustivel.Parameters.UsrAlt_TComb, "", WhereParameter.Operand.Equal, false, nothing, "TipoCombustivel")
					_clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property

		Public ReadOnly Property [AtInat_TComb]() As JoinCondition
			Get
				Dim jc As JoinCondition

				If _clause.JoinConditions.ContainsKey("AtInat_TComb") Then
					jc = _clause.JoinConditions("AtInat_TComb")
				Else
					jc = New JoinCondition("AtInat_TComb", TipoCombustivel.Parameters.AtInat_TComb, "", WhereParameter.Operand.Equal, false, nothing, "TipoCombustivel")
					_clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property


		Private _clause as JoinParameter
		
		Public Sub New(ByVal clause as JoinParameter)
			Me._clause = clause
		End Sub
	
	End Class
#End Region	

	''' <summary>
	''' The first read fetches or creates the condition through the tear-off, and later reads return
	''' the cached reference until ClearJoinConditions runs.
	''' </summary>
	Public ReadOnly Property [Codigo_TComb]() As JoinCondition 
		Get
			If _Codigo_TComb_J Is Nothing Then
				_Codigo_TComb_J = TearOff.[Codigo_TComb]
			End If
			Return _Codigo_TComb_J
		End Get
	End Property

	Public ReadOnly Property [Descricao_TComb]() As JoinCondition 
		Get
			If _Descricao_TComb_J Is Nothing Then
				_Descricao_TComb_J = TearOff.[Descricao_TComb]
			End If
			Return _Descricao_TComb_J
		End Get
	End Property

	Public ReadOnly Property [DataAlt_TComb]() As JoinCondition 
		Get
			If _DataAlt_TComb_J Is Nothing Then
				_DataAlt_TComb_J = TearOff.[DataAlt_TComb]
			End If
			Return _DataAlt_TComb_J
		End Get
	End Property

	Public ReadOnly Property [UsrAlt_TComb]() As JoinCondition 
		Get
			If _UsrAlt_TComb_J Is Nothing Then
				_UsrAlt_TComb_J = TearOff.[UsrAlt_TComb]
			End If
			Return _UsrAlt_TComb_J
		End Get
	End Property

	Public ReadOnly Property [AtInat_TComb]() As JoinCondition 
		Get
			If _AtInat_TComb_J Is Nothing Then
				_AtInat_TComb_J = TearOff.[AtInat_TComb]
			End If
			Return _AtInat_TComb_J
		End Get
	End Property

	
	Private _Codigo_TComb_J As JoinCondition = Nothing
	Private _Descricao_TComb_J As JoinCondition = Nothing
	Private _DataAlt_TComb_J As JoinCondition = Nothing
	Private _UsrAlt_TComb_J As JoinCondition = Nothing
	Private _AtInat_TComb_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
	
End Class

''' <summary>
''' Indexes the join list by alias and returns a new JoinClause wrapper on each lookup.
''' </summary>
<ComVisible(false)>Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter

	Public Sub New()
		
	End Sub

    Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			' An unknown alias returns Nothing rather than throwing, so callers must check the
			' result before using it.
			If (MyBase.Contains(JoinedAlias)) Then
				Return new JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
   	End Property
   End Class
   
   Private _joins as JoinsProxy = Nothing
   
   ''' <summary>
   ''' On first access the proxy is created and registered once with the base Query through
   ''' SetJoins. Later reads return the same registered instance.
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
#End Region

#Region "TipoCombustivelInfo"
''' <summary>
''' Currently only the not-null checks run. Any exception is rethrown with its original stack.
''' </summary>
Private Sub ValidaDados(objTipoCombustivelInfo As TipoCombustivelInfo)
  		Try
  			ValidaDadosNotNull(objTipoCombustivelInfo)
  		Catch ex As Exception
  			Throw
  		End Try
   End Sub
   
   Private Sub ValidaDELETE([Codigo_TComb] As string)
   	
   	
   End Sub
   
   ''' <summary>
   ''' Collects the name of each required column that fails its check into a comma-separated list,
   ''' so one exception reports every missing value. AtInat_TComb is not checked.
   ''' </summary>
   Private Sub ValidaDadosNotNull(objTipoCombustivelInfo As TipoCombustivelInfo)
   	Dim Resultado As String = ""

       Try
        If (objTipoCombustivelInfo.[Codigo_TComb] Is Nothing) Then
               Resultado = Resultado + "Codigo_TComb,"
           End If
        If (objTipoCombustivelInfo.[Descricao_TComb] Is Nothing) Then
               Resultado = Resultado + "Descricao_TComb,"
           End If
        If (objTipoCombustivelInfo.[DataAlt_TComb] = "#12:00:00 AM#") Then
               Resultado = Resultado + "DataAlt_TComb,"
           End If
        If (objTipoCombustivelInfo.[UsrAlt_TComb] Is Nothing) Then
               Resultado = Resultado + "UsrAlt_TComb,"
           End If
		
           ' An empty Resultado means every check passed. Otherwise the message names the columns,
           ' for example "Codigo_TComb,UsrAlt_TComb,".
           If Resultado <> "" Then				
            Throw New ExceptionValoresInvalidos("", Resultado)
           End If
       Catch ex As Exception
  			Throw
       End Try
   End Sub
   	
''' <summary>
''' Works as an in-memory upsert. When rows are loaded and a row with the same key is found, the
''' cursor stays on it and that row is overwritten. Otherwise a new row is appended. The five values
''' are then copied into whichever row is current.
''' </summary>
Public Overloads Sub AddNew(objTipoCombustivelInfo As TipoCombustivelInfo)
	Try
			ValidaDados(objTipoCombustivelInfo)
	
		' With no loaded rows the key search is skipped and a new row is always added.
		If (Me.RowCount <> 0) Then
			Me.FindByPrimaryKey(objTipoCombustivelInfo)

			' EOF after the search means no row has this key, so a new row is needed. If a row is
			' found, the cursor stays on it and is overwritten below.
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If
		
		Me.Codigo_TComb = objTipoCombustivelInfo.Codigo_TComb
		Me.Descricao_TComb = objTipoCombustivelInfo.Descricao_TComb
		Me.DataAlt_TComb = objTipoCombustivelInfo.DataAlt_TComb
		Me.UsrAlt_TComb = objTipoCombustivelInfo.UsrAlt_TComb
		Me.AtInat_TComb = objTipoCombustivelInfo.AtInat_TComb
		
	Catch ex As Exception
			Throw
	End Try
   End Sub
   
''' <summary>
''' Validation runs before the base Insert, so an invalid info raises ExceptionValoresInvalidos and
''' nothing is sent to the database.
''' </summary>
Public Sub Insert(objTipoCombustivelInfo As TipoCombustivelInfo)

      Try   	
			ValidaDados(objTipoCombustivelInfo)
	
		MyBase.Insert(CType(objTipoCombustivelInfo, Talledex.UAU.DAL.Info))
	Catch ex As Exception
			Throw
	End Try
End Sub

''' <summary>
''' Uses the same validation as Insert, then hands the info to the base Alter.
''' </summary>
Public Sub Alter(objTipoCombustivelInfo As TipoCombustivelInfo)
       Try   	
			ValidaDados(objTipoCombustivelInfo)
	
	    MyBase.Alter(CType(objTipoCombustivelInfo, Talledex.UAU.DAL.Info))
		 			
	Catch ex As Exception
			Throw
	End Try		
End Sub

''' <summary>
''' Only the key is filled in on the info passed on, which is enough because the delete command
''' carries just the key parameter.
''' </summary>
Public Sub Delete(Codigo_TComb As String)
	Try	
		ValidaDELETE(Codigo_TComb)

		Dim objTipoCombustivelInfo As TipoCombustivelInfo = New TipoCombustivelInfo() 
		objTipoCombustivelInfo.Codigo_TComb = Codigo_TComb
		
		Delete(objTipoCombustivelInfo)
	Catch ex As Exception
			Throw
	End Try 	
End Sub

''' <summary>
''' Deletes the row in the database first and then, if rows are loaded, removes the matching local
''' row so the loaded data stays in step.
''' </summary>
Public Sub Delete(objTipoCombustivelInfo As TipoCombustivelInfo)
   	Dim objTipoCombustivelTmp As TipoCombustivel = New TipoCombustivel
   	
       Try
   	
       	ValidaDELETE(objTipoCombustivelInfo.Codigo_TComb)
   		MyBase.Delete(CType(objTipoCombustivelInfo, Talledex.UAU.DAL.Info))
       
       	If Me.RowCount <> 0 Then
	
			' The key search below moves the cursor, so the position and filter are saved first
			' and restored afterwards. The caller's place in the loaded rows is therefore
			' unchanged.
			Me.ArmazenarPosicaoEFiltro()
			Dim objTipoCombustivelInfoFind As TipoCombustivelInfo = New TipoCombustivelInfo()
			objTipoCombustivelInfoFind.Codigo_TComb = objTipoCombustivelInfo.Codigo_TComb
			Me.FindByPrimaryKey(objTipoCombustivelInfoFind)
	
			If Not Me.DefaultView.EOF Then
				' Deletes only the current row, which is the match just found, and accepts that
				' single change so the row is not treated as a pending delete.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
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
''' Copies the current row into a new TipoCombustivelInfo through the typed properties, which is the
''' reverse of the copy that AddNew(objTipoCombustivelInfo) performs.
''' </summary>
Public Function GetInfoData() As TipoCombustivelInfo
	Dim objTipoCombustivelInfo As TipoCombustivelInfo = New TipoCombustivelInfo()
	' This is false when the view is at BOF or at EOF, as it is with no current row. In
	' that case the returned info keeps its default values instead of causing an error.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		objTipoCombustivelInfo.Codigo_TComb = Me.Codigo_TComb
		objTipoCombustivelInfo.Descricao_TComb = Me.Descricao_TComb
		objTipoCombustivelInfo.DataAlt_TComb = Me.DataAlt_TComb
		objTipoCombustivelInfo.UsrAlt_TComb = Me.UsrAlt_TComb
		objTipoCombustivelInfo.AtInat_TComb = Me.AtInat_TComb
		
	End If
	Return objTipoCombustivelInfo
End Function

#End Region

 	#Region "Retrieve"  

   ''' <summary>
   ''' The single key column here is the same one used by the key parameter in GetDeleteCommand and
   ''' LoadByPrimaryKey.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() as string()
       return new string() {"Codigo_TComb"}
   End Function

#End Region
End Class
