'===============================================================================
'  Class        : _ConfigUsuariosEmpresa
'  ClassName    : ConfigUsuariosEmpresa
'  Table        : ConfigUsuariosEmpresa
'
'===============================================================================

Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


'===============================================================================
''' <summary>
''' Base da Classe ConfigUsuariosEmpresa.
''' </summary>
Public MustInherit Class _ConfigUsuariosEmpresa
	Inherits SqlClientEntity

#Region "Constructoress"
'-----------------------------------------------------------------------------
	Public Sub New() 
		' QuerySource names the table for every statement built here: LoadAll, LoadByPrimaryKey,
		' the insert, update and delete commands, and the where parameters registered by the
		' tear-off classes all read it, so changing it redirects all of them at once.
		Me.QuerySource = "ConfigUsuariosEmpresa"
	End Sub
'-----------------------------------------------------------------------------
#End Region

#Region "Overrideds"
'-----------------------------------------------------------------------------
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
'-----------------------------------------------------------------------------
#End Region

#Region "Carregar"
   '------------------------------------------------------------------------------------------------------
	Public Function LoadAll() As Boolean
   	    Dim parameters As ListDictionary = Nothing
   	    ' No parameters are needed, so Nothing is passed, and every column of every row in the
   	    ' table is loaded.
   	    Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters)
	End Function
   '------------------------------------------------------------------------------------------------------
	Public Overridable Function LoadByPrimaryKey(ByVal CodEmp_cfg As System.Int16, ByVal Configuracao_cfg As System.String, ByVal Usuario_cfg As System.String) As Boolean
   	    Dim parameters As ListDictionary = New ListDictionary
		Dim sqlWhere as String = ""
        
        ' The three key columns are bound by name, and the same list goes to
        ' CriaDeclaracaoParametros so that its text can be placed ahead of the SELECT.
        parameters.Add(_ConfigUsuariosEmpresa.Parameters.CodEmp_cfg, CodEmp_cfg)
        parameters.Add(_ConfigUsuariosEmpresa.Parameters.Usuario_cfg, Usuario_cfg)
        parameters.Add(_ConfigUsuariosEmpresa.Parameters.Configuracao_cfg, Configuracao_cfg)
        Dim sql as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sqlWhere is still empty here, so this line ends with "WHERE ". The key filter from
		' GetWherePrimaryKey is assigned on the next line and is only joined on in the final call
		' to LoadFromSql.
		sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
       	sqlWhere = 	Me.GetWherePrimaryKey()     
        
        ' The text passed on is the parameter prefix, then the SELECT, then the key filter, in
        ' that order, and the result is whatever LoadFromSql returns for it.
        Return MyBase.LoadFromSql(sql & sqlWhere, parameters)
	End Function
   '------------------------------------------------------------------------------------------------------
#End Region

'-----------------------------------------------------------------------------
	Public Function ColumnNamesCOM() As ConfigUsuariosEmpresaColumnNames
		' The object is created on first use and then reused, so COM callers share one column-name
		' object per entity.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ConfigUsuariosEmpresaColumnNames
		End If
		 
		Return _columnNamesCOM
	End Function

	Private _columnNamesCOM As ConfigUsuariosEmpresaColumnNames
'-----------------------------------------------------------------------------

#Region "Propriedades Mapeadas para o Banco de Dados"

'===============================================================================
Private fields As New MyFields()
''' <summary>
''' Each typed property hands its MyFields slot and the column name to GetField and reads or writes
''' through the matching typed helper. The company code uses Int16 and the other three columns use
''' String.
''' </summary>
Public Overridable  Property CodEmp_cfg As System.Int16 
	Get
		Return Me.GetShort(Me.GetField(fields.CodEmp_cfg, "CodEmp_cfg"))
	End Get
	Set(ByVal Value As System.Int16)
		Me.SetShort(Me.GetField(fields.CodEmp_cfg, "CodEmp_cfg"), Value)
	End Set
End Property
'-------------------------------------------------------------------------------
Public Overridable  Property Usuario_cfg As System.String 
	Get
		Return Me.GetString(Me.GetField(fields.Usuario_cfg, "Usuario_cfg"))
	End Get
	Set(ByVal Value As System.String)
		Me.SetString(Me.GetField(fields.Usuario_cfg, "Usuario_cfg"), Value)
	End Set
End Property
'-------------------------------------------------------------------------------
Public Overridable  Property Configuracao_cfg As System.String 
	Get
		Return Me.GetString(Me.GetField(fields.Configuracao_cfg, "Configuracao_cfg"))
	End Get
	Set(ByVal Value As System.String)
		Me.SetString(Me.GetField(fields.Configuracao_cfg, "Configuracao_cfg"), Value)
	End Set
End Property
'-------------------------------------------------------------------------------
Public Overridable  Property Valor_cfg As System.String 
	Get
		Return Me.GetString(Me.GetField(fields.Valor_cfg, "Valor_cfg"))
	End Get
	Set(ByVal Value As System.String)
		Me.SetString(Me.GetField(fields.Valor_cfg, "Valor_cfg"), Value)
	End Set
End Property
'-------------------------------------------------------------------------------
Public Overridable  Property s_CodEmp_cfg As String 
	Get
		' The s_ properties expose each column as text. A NULL column reads as String.Empty, and
		' assigning String.Empty writes NULL rather than an empty value, so an empty string can
		' never be stored through them.
		If Me.IsColumnNull("CodEmp_cfg") Then
			Return String.Empty
		Else
			Return Me.GetShortAsString( Me.GetField(fields.CodEmp_cfg, "CodEmp_cfg"))
		End If
	End Get
	Set
		If (String.Empty = value) Then 
			Me.SetColumnNull("CodEmp_cfg")
		Else
			' Non-empty text is converted by SetShortAsString and then assigned through the typed
			' CodEmp_cfg property, so it follows the same field path as a direct assignment.
			Me.CodEmp_cfg = Me.SetShortAsString(value)
		End If
	End Set
End Property
'-------------------------------------------------------------------------------
Public Overridable  Property s_Usuario_cfg As String 
	Get
		If Me.IsColumnNull("Usuario_cfg") Then
			Return String.Empty
		Else
			Return Me.GetStringAsString( Me.GetField(fields.Usuario_cfg, "Usuario_cfg"))
		End If
	End Get
	Set
		If (String.Empty = value) Then 
			Me.SetColumnNull("Usuario_cfg")
		Else
			Me.Usuario_cfg = Me.SetStringAsString(value)
		End If
	End Set
End Property
'-------------------------------------------------------------------------------
Public Overridable  Property s_Configuracao_cfg As String 
	Get
		If Me.IsColumnNull("Configuracao_cfg") Then
			Return String.Empty
		Else
			Return Me.GetStringAsString( Me.GetField(fields.Configuracao_cfg, "Configuracao_cfg"))
		End If
	End Get
	Set
		If (String.Empty = value) Then 
			Me.SetColumnNull("Configuracao_cfg")
		Else
			Me.Configuracao_cfg = Me.SetStringAsString(value)
		End If
	End Set
End Property
'-------------------------------------------------------------------------------
Public Overridable  Property s_Valor_cfg As String 
	Get
		If Me.IsColumnNull("Valor_cfg") Then
			Return String.Empty
		Else
			Return Me.GetStringAsString( Me.GetField(fields.Valor_cfg, "Valor_cfg"))
		End If
	End Get
	Set
		If (String.Empty = value) Then 
			Me.SetColumnNull("Valor_cfg")
		Else
			Me.Valor_cfg = Me.SetStringAsString(value)
		End If
	End Set
End Property
'-------------------------------------------------------------------------------
Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing

''' <summary>
''' The Where object is built once per entity and bound to it. Its cached column parameters stay
''' registered with Query until WhereClauseReset.
''' </summary>
Public ReadOnly Property Where As WhereClause
	Get
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If
		Return _whereClause
	End Get
End Property
'-------------------------------------------------------------------------------
Public ReadOnly Property Aggregate As AggregateClause
	Get
		' Aggregate follows the same lazy single-instance pattern as Where and feeds aggregate
		' parameters into the same Query.
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
		Return _aggregateClause
	End Get
End Property
#End Region 

#Region "Comandos"
'-----------------------------------------------------------------------------
Protected Overrides Function GetInsertCommand() As Command
	' Columns and placeholders are generated from the parameters that CreateParameters appends, so
	' the column list and the values line up by position.
	Dim cmd As Command = New CommandClass()
	Dim columns As New StringBuilder()
	Dim values As New StringBuilder()

	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)

	' With the four parameters, columns becomes
	' "[CodEmp_cfg],[Usuario_cfg],[Configuracao_cfg],[Valor_cfg]," and values becomes "?,?,?,?,".
	' The trailing comma of each is dropped below by ToString(0, Length - 1).
	For Each param As Parameter In cmd.Parameters
		columns.Append("[")
		columns.Append(param.Name.Replace("@", ""))
		columns.Append("],")
		values.Append("?,")
	Next

	' The placeholders are positional, so the order of the Append calls in CreateParameters
	' decides which value goes to which column.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
	Return cmd
End Function
'-----------------------------------------------------------------------------
Protected Overrides Function GetUpdateCommand() As Command
	Dim cmd As Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	' GetSQLUpdate builds the text from the same four parameters that the insert uses.
	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	Return cmd
End Function
'-----------------------------------------------------------------------------
Protected Overrides Function GetDeleteCommand() As Command
	Dim cmd As Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText
	' Only the three key columns are bound for delete, because Valor_cfg takes no part in
	' identifying the row.
	cmd.Parameters.Append(_ConfigUsuariosEmpresa.Parameters.CodEmp_cfg)
	cmd.Parameters.Append(_ConfigUsuariosEmpresa.Parameters.Usuario_cfg)
	cmd.Parameters.Append(_ConfigUsuariosEmpresa.Parameters.Configuracao_cfg)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
	Return cmd
End Function
'-----------------------------------------------------------------------------
Private Sub CreateParameters(ByVal cmd As Command)
	' This order is the binding order for insert: company, user, setting, value.
	cmd.Parameters.Append(_ConfigUsuariosEmpresa.Parameters.CodEmp_cfg)
	cmd.Parameters.Append(_ConfigUsuariosEmpresa.Parameters.Usuario_cfg)
	cmd.Parameters.Append(_ConfigUsuariosEmpresa.Parameters.Configuracao_cfg)
	cmd.Parameters.Append(_ConfigUsuariosEmpresa.Parameters.Valor_cfg)
End Sub
'-----------------------------------------------------------------------------
Protected Overrides Function GetPrimaryKeyFields() As String()
	' These names drive GetWherePrimaryKey, which LoadByPrimaryKey and GetDeleteCommand use for
	' their filters.
	Return New String() {"CodEmp_cfg", "Configuracao_cfg", "Usuario_cfg"}
End Function
'-----------------------------------------------------------------------------
Public Sub Item(ByVal Index As Integer)
	' Item positions the cursor by rewinding and then stepping forward. Out-of-range indexes are
	' clamped rather than rejected.
	Dim i As Integer

	' An index at or past the end lands on the last row. With RowCount 5 and Index 7 the loop runs
	' i = 0 to 3, which is four MoveNext calls from row 0 to row 4. With RowCount 0 the loop runs
	' from 0 to -2 and does nothing.
	If Index >= Me.RowCount Then
		Me.Rewind()
		For i = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next
	ElseIf Index <= 0 Then
		' A zero or negative index selects the first row.
		Me.Rewind()
	Else
		Me.Rewind()
		' Otherwise Index steps are taken from the first row, so Index 2 means two MoveNext calls
		' and reaches the third row.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next
	End If
End Sub
'-----------------------------------------------------------------------------
#End Region

#Region "Parameters"
'-----------------------------------------------------------------------------
<ComVisible(False)> _
Public Class Parameters
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of returning a stored
	''' object. The name carries the "@" prefix, which GetInsertCommand and AddJoinCondition strip
	''' off to get the column name.
	''' </summary>
	Public Shared ReadOnly Property CodEmp_cfg() As Parameter
		Get 
			Return UAUADODBUtil.CriaADODBAParameter( "@CodEmp_cfg", SqlDbType.SmallInt, 0)
		End Get
	End Property
	Public Shared ReadOnly Property Usuario_cfg() As Parameter
		Get 
			' The lengths follow the VarChar size given for each column: 8 for the user, 50 for
			' the setting and 100 for the value. The SmallInt is given 0.
			Return UAUADODBUtil.CriaADODBAParameter( "@Usuario_cfg", SqlDbType.VarChar, 8)
		End Get
	End Property
	Public Shared ReadOnly Property Configuracao_cfg() As Parameter
		Get 
			Return UAUADODBUtil.CriaADODBAParameter( "@Configuracao_cfg", SqlDbType.VarChar, 50)
		End Get
	End Property
	Public Shared ReadOnly Property Valor_cfg() As Parameter
		Get 
			Return UAUADODBUtil.CriaADODBAParameter( "@Valor_cfg", SqlDbType.VarChar, 100)
		End Get
	End Property
End Class
#End Region	

#Region "ColumnNames"
''' <summary>
''' This is the COM-visible twin of ColumnNames, handed out through ColumnNamesCOM. The constants
''' class below stays hidden from COM.
''' </summary>
<ComClass()> _
Public Class ConfigUsuariosEmpresaColumnNames
	Public ReadOnly Property CodEmp_cfg() As String
		Get
			Return "CodEmp_cfg"
		End Get
	End Property
	Public ReadOnly Property Usuario_cfg() As String
		Get
			Return "Usuario_cfg"
		End Get
	End Property
	Public ReadOnly Property Configuracao_cfg() As String
		Get
			Return "Configuracao_cfg"
		End Get
	End Property
	Public ReadOnly Property Valor_cfg() As String
		Get
			Return "Valor_cfg"
		End Get
	End Property
End Class

<ComVisible(False)> _
Public Class ColumnNames   
	''' <summary>
	''' These constants serve as dictionary keys and column names in the where, aggregate and join
	''' tear-offs, so they must match the table's column names exactly.
	''' </summary>
	Public Const CodEmp_cfg As String = "CodEmp_cfg"
	Public Const Usuario_cfg As String = "Usuario_cfg"
	Public Const Configuracao_cfg As String = "Configuracao_cfg"
	Public Const Valor_cfg As String = "Valor_cfg"
End Class
#End Region	

#Region "MyFields"
''' <summary>
''' MyFields holds one Field slot per column, which the typed properties consult through GetField.
''' </summary>
Private Class MyFields
	Private _CodEmp_cfg As Field
	Private _Usuario_cfg As Field
	Private _Configuracao_cfg As Field
	Private _Valor_cfg As Field

	Public Property CodEmp_cfg As Field
		Get
			Return _CodEmp_cfg
		End Get
		Set(ByVal Value As Field)
			_CodEmp_cfg = Value
		End Set
	End Property

	Public Property Usuario_cfg As Field
		Get
			Return _Usuario_cfg
		End Get
		Set(ByVal Value As Field)
			_Usuario_cfg = Value
		End Set
	End Property

	Public Property Configuracao_cfg As Field
		Get
			Return _Configuracao_cfg
		End Get
		Set(ByVal Value As Field)
			_Configuracao_cfg = Value
		End Set
	End Property

	Public Property Valor_cfg As Field
		Get
			Return _Valor_cfg
		End Get
		Set(ByVal Value As Field)
			_Valor_cfg = Value
		End Set
	End Property
End Class
#End Region

#Region "Where Clause"
   '------------------------------------------------------------------------------------------------------
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is kept so that parameters can be registered with its Query under its
		''' QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' TearOff itself is created once, but each access to one of its column properties builds
		''' and registers a new condition.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get

				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff

			End Get
		End Property

		''' <summary>
		''' The first read registers one condition through TearOff and caches it, so repeated reads
		''' of Where.CodEmp_cfg change that same condition. A second condition on this column has to
		''' come from TearOff.CodEmp_cfg directly.
		''' </summary>
		Public ReadOnly Property CodEmp_cfg() As WhereParameter
			Get
				If _CodEmp_cfg_W Is Nothing Then
					_CodEmp_cfg_W = TearOff.CodEmp_cfg
				End If
				Return _CodEmp_cfg_W
			End Get
		End Property

		Public ReadOnly Property Usuario_cfg() As WhereParameter
			Get
				If _Usuario_cfg_W Is Nothing Then
					_Usuario_cfg_W = TearOff.Usuario_cfg
				End If
				Return _Usuario_cfg_W
			End Get
		End Property

		Public ReadOnly Property Configuracao_cfg() As WhereParameter
			Get
				If _Configuracao_cfg_W Is Nothing Then
					_Configuracao_cfg_W = TearOff.Configuracao_cfg
				End If
				Return _Configuracao_cfg_W
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As WhereParameter
			Get
				If _Valor_cfg_W Is Nothing Then
					_Valor_cfg_W = TearOff.Valor_cfg
				End If
				Return _Valor_cfg_W
			End Get
		End Property

		''' <summary>
		''' Clearing the cached fields and flushing the query together keeps them in step. Otherwise
		''' a later read would return a parameter that is no longer in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodEmp_cfg_W = Nothing
			_Usuario_cfg_W = Nothing
			_Configuracao_cfg_W = Nothing
			_Valor_cfg_W = Nothing

			' Flush the where parameters
			_entity.Query.FlushWhereParameters()

		End Sub

		Private _CodEmp_cfg_W As WhereParameter = Nothing
		Private _Usuario_cfg_W As WhereParameter = Nothing
		Private _Configuracao_cfg_W As WhereParameter = Nothing
		Private _Valor_cfg_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

   '------------------------------------------------------------------------------------------------------
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodEmp_cfg() As WhereParameter
				Get
					' Each column condition starts as Equal and carries a typed Parameter, so the
					' value is bound rather than written into the SQL text.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_cfg, Parameters.CodEmp_cfg, WhereParameter.Operand.Equal)
					' Registration happens at creation, so merely reading this property adds a
					' condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_cfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_cfg, Parameters.Usuario_cfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Configuracao_cfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_cfg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
	End Class

   '------------------------------------------------------------------------------------------------------
#End Region	

#Region "Aggregate Clause"
   '------------------------------------------------------------------------------------------------------
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' The entity is kept so that aggregate parameters go to its Query.
		''' </summary>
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
		''' As with Where, the first read registers the parameter and caches it.
		''' AggregateClauseReset clears both the cache and the query's aggregate list.
		''' </summary>
		Public ReadOnly Property CodEmp_cfg() As AggregateParameter
			Get
				If _CodEmp_cfg_W Is Nothing Then
					_CodEmp_cfg_W = TearOff.CodEmp_cfg
				End If
				Return _CodEmp_cfg_W
			End Get
		End Property

		Public ReadOnly Property Usuario_cfg() As AggregateParameter
			Get
				If _Usuario_cfg_W Is Nothing Then
					_Usuario_cfg_W = TearOff.Usuario_cfg
				End If
				Return _Usuario_cfg_W
			End Get
		End Property

		Public ReadOnly Property Configuracao_cfg() As AggregateParameter
			Get
				If _Configuracao_cfg_W Is Nothing Then
					_Configuracao_cfg_W = TearOff.Configuracao_cfg
				End If
				Return _Configuracao_cfg_W
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As AggregateParameter
			Get
				If _Valor_cfg_W Is Nothing Then
					_Valor_cfg_W = TearOff.Valor_cfg
				End If
				Return _Valor_cfg_W
			End Get
		End Property

		Public Sub AggregateClauseReset()

			_CodEmp_cfg_W = Nothing
			_Usuario_cfg_W = Nothing
			_Configuracao_cfg_W = Nothing
			_Valor_cfg_W = Nothing

			' Flush the aggregate parameters
			_entity.Query.FlushAggregateParameters()

		End Sub

		Private _CodEmp_cfg_W As AggregateParameter = Nothing
		Private _Usuario_cfg_W As AggregateParameter = Nothing
		Private _Configuracao_cfg_W As AggregateParameter = Nothing
		Private _Valor_cfg_W As AggregateParameter = Nothing
		Private _entity as BusinessEntity
		Private _tearOff As TearOffAggregateParameter

   '------------------------------------------------------------------------------------------------------
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodEmp_cfg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_cfg, Parameters.CodEmp_cfg)
					' Each access adds another aggregate parameter to the query, with no check for
					' one already present on this column.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_cfg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_cfg, Parameters.Usuario_cfg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Configuracao_cfg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_cfg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
	End Class
#End Region	

#Region "Proxy Joins"

'-----------------------------------------------------------------------------
<ComVisible(False)> _
Public Class JoinClause
	''' <summary>
	''' JoinClause wraps one JoinParameter from the Joins list. The conditions live in that
	''' parameter's JoinConditions dictionary, and the _J fields only cache references to them.
	''' </summary>
	Private _joinparameter As JoinParameter

	Public Sub New(ByVal JParameter As JoinParameter)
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

	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' This clears the dictionary and the cached fields together, so the column properties recreate
	''' their conditions on the next read.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._CodEmp_cfg_J = Nothing
		Me._Usuario_cfg_J = Nothing
		Me._Configuracao_cfg_J = Nothing
		Me._Valor_cfg_J = Nothing
	End Sub

	''' <summary>
	''' When a condition is already stored under the same key, AddJoinCondition returns it, so the
	''' Operand of a second call for that key is ignored.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As _ConfigUsuariosEmpresa.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim ConditionColumnName As String
		Dim aux As JoinCondition

		' Without a source clause the key is the bare column name, for example "CodEmp_cfg". With
		' a source clause whose alias is "u" it becomes "[u].[CodEmp_cfg]".
		If (FromJoinClause Is Nothing) Then
			ConditionColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			ConditionColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias
			ConditionColumnName = ConditionColumnName & "].[" & ColumnParameter.Name.Replace("@", "")
			ConditionColumnName = ConditionColumnName & "]"
		End If

		If Me._joinparameter.JoinConditions.ContainsKey(ConditionColumnName) Then
			aux = Me._joinparameter.JoinConditions(ConditionColumnName)
		Else
			aux = new JoinCondition(ConditionColumnName, ColumnParameter, "", Operand, false, nothing, nothing)
			Me._joinparameter.AddJoinCondition(aux)				
		End If
		Return aux
	End Function			

	''' <summary>
	''' The condition is read through TearOff once and then cached for this JoinClause instance.
	''' </summary>
	Public ReadOnly Property CodEmp_cfg() As JoinCondition
		Get
			If _CodEmp_cfg_J Is Nothing Then
				_CodEmp_cfg_J = TearOff.CodEmp_cfg
			End If
			Return _CodEmp_cfg_J
		End Get
	End Property

	Public ReadOnly Property Usuario_cfg() As JoinCondition
		Get
			If _Usuario_cfg_J Is Nothing Then
				_Usuario_cfg_J = TearOff.Usuario_cfg
			End If
			Return _Usuario_cfg_J
		End Get
	End Property

	Public ReadOnly Property Configuracao_cfg() As JoinCondition
		Get
			If _Configuracao_cfg_J Is Nothing Then
				_Configuracao_cfg_J = TearOff.Configuracao_cfg
			End If
			Return _Configuracao_cfg_J
		End Get
	End Property

	Public ReadOnly Property Valor_cfg() As JoinCondition
		Get
			If _Valor_cfg_J Is Nothing Then
				_Valor_cfg_J = TearOff.Valor_cfg
			End If
			Return _Valor_cfg_J
		End Get
	End Property

	Private _CodEmp_cfg_J As JoinCondition = Nothing
	Private _Usuario_cfg_J As JoinCondition = Nothing
	Private _Configuracao_cfg_J As JoinCondition = Nothing
	Private _Valor_cfg_J As JoinCondition = Nothing

	Private _tearOff As TearOffJoinParameter

	''' <summary>
	''' Classe que representa o relacionamento do objeto com ele mesmo
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffJoinParameter			

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		''' <summary>
		''' The lookup uses the bare column name, so this property and AddJoinCondition(Nothing,
		''' Parameters.CodEmp_cfg) share one dictionary entry.
		''' </summary>
		Public ReadOnly Property CodEmp_cfg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_cfg) Then
					where = Me._clause.JoinConditions(ColumnNames.CodEmp_cfg)
				Else
					where = New JoinCondition(ColumnNames.CodEmp_cfg, Parameters.CodEmp_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigUsuariosEmpresa")
					ME._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Usuario_cfg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Usuario_cfg) Then
					where = Me._clause.JoinConditions(ColumnNames.Usuario_cfg)
				Else
					where = New JoinCondition(ColumnNames.Usuario_cfg, Parameters.Usuario_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigUsuariosEmpresa")
					ME._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Configuracao_cfg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Configuracao_cfg) Then
					where = Me._clause.JoinConditions(ColumnNames.Configuracao_cfg)
				Else
					where = New JoinCondition(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigUsuariosEmpresa")
					ME._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As JoinCondition
			Get
				Dim where As JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_cfg) Then
					where = Me._clause.JoinConditions(ColumnNames.Valor_cfg)
				Else
					where = New JoinCondition(ColumnNames.Valor_cfg, Parameters.Valor_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigUsuariosEmpresa")
					ME._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Private _clause as JoinParameter
	End Class
End Class

''' <summary>
''' Proxy que representa o relacionamento do objeto com outras tabelas
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' Each lookup wraps the stored JoinParameter in a new JoinClause. Its cached _J fields
	''' therefore do not carry over between lookups, although the underlying JoinConditions do. An
	''' unknown alias returns Nothing.
	''' </summary>
	Public Overloads ReadOnly Default Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property

End Class

Public ReadOnly Property Joins As JoinsProxy
	Get
		' The proxy is created and handed to Query.SetJoins only once, so joins added through it
		' later are seen by the query.
		If _joins Is Nothing Then
			_joins = New JoinsProxy()
			Me.Query.SetJoins(_joins)
		End If
		Return _joins
	End Get
End Property

Private _joins As JoinsProxy = Nothing
#End Region

#Region "StringFunctions"

''' <summary>
''' ValidaDados wraps ValidaDadosNotNull, and the bare Throw rethrows with the original stack trace.
''' </summary>
Private Sub ValidaDados(objConfigUsuariosEmpresaInfo As ConfigUsuariosEmpresaInfo)
    Try
        ValidaDadosNotNull(objConfigUsuariosEmpresaInfo)
       Catch ex As Exception
           Throw
	End Try
End Sub

Private Sub ValidaDELETE(CodEmp_cfg As System.Int16 , Configuracao_cfg As System.String , Usuario_cfg As System.String)
    
End Sub

''' <summary>
''' Only the two String key columns are checked for Nothing, since CodEmp_cfg is a value type and
''' Valor_cfg may be NULL. Missing names are collected before throwing, so with both missing the
''' list is "Usuario_cfg,Configuracao_cfg,".
''' </summary>
Private Sub ValidaDadosNotNull(objConfigUsuariosEmpresaInfo As ConfigUsuariosEmpresaInfo)
    Dim Erro As String = ""
    Try
		If (objConfigUsuariosEmpresaInfo.Usuario_cfg Is Nothing)  Then
			Erro &= "Usuario_cfg,"	
		End If
		If (objConfigUsuariosEmpresaInfo.Configuracao_cfg Is Nothing)  Then
			Erro &= "Configuracao_cfg,"	
		End If
		If Erro <> "" Then
		    Throw New ExceptionValoresInvalidos("", Erro)
		End If
	Catch ex As Exception
	    Throw
	End Try 
   End Sub

#End Region

#Region "Métodos"
''' <summary>
''' AddNew validates, then reuses a loaded row with the same key or adds a new one, and then copies
''' the values in.
''' </summary>
Public Overloads Sub AddNew(objConfigUsuariosEmpresaInfo As ConfigUsuariosEmpresaInfo)
    Try
        ValidaDados(objConfigUsuariosEmpresaInfo)
        
        ' When rows are loaded, FindByPrimaryKey runs first and a row is added only if the view
        ' ends at EOF. Otherwise the assignments below write into the row that was found, so the
        ' same key is not added twice in memory.
        If Me.RowCount <> 0 Then 
			Me.FindByPrimaryKey(objConfigUsuariosEmpresaInfo)
			If Me.DefaultView.EOF = True Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If
    	' The key columns are copied unconditionally, because validation has already rejected
    	' Nothing for the two string keys.
    	Me.CodEmp_cfg = objConfigUsuariosEmpresaInfo.CodEmp_cfg
			Me.Usuario_cfg = objConfigUsuariosEmpresaInfo.Usuario_cfg
			Me.Configuracao_cfg = objConfigUsuariosEmpresaInfo.Configuracao_cfg

		' Colunas Nullaveis
		If (objConfigUsuariosEmpresaInfo.IsColumnNull(objConfigUsuariosEmpresaInfo.ColumnNames().Valor_cfg)) Then
			' Valor_cfg is the only nullable column, so a NULL in the Info object is carried over
			' as NULL rather than assigned.
			Me.SetColumnNull(objConfigUsuariosEmpresaInfo.ColumnNames().Valor_cfg)
		Else 	
			Me.Valor_cfg = objConfigUsuariosEmpresaInfo.Valor_cfg
		End If
    Catch ex As Exception
		Throw
	End Try
End Sub 

''' <summary>
''' Insert runs the same validation as AddNew, then the base class writes the Info object.
''' </summary>
Public Sub Insert(objConfigUsuariosEmpresaInfo As ConfigUsuariosEmpresaInfo)
    Try
        ValidaDados(objConfigUsuariosEmpresaInfo)
        MyBase.Insert(objConfigUsuariosEmpresaInfo)
       Catch ex As Exception
           Throw
	End Try
End Sub

Public Sub Alter(objConfigUsuariosEmpresaInfo As ConfigUsuariosEmpresaInfo)
    Try
        ValidaDados(objConfigUsuariosEmpresaInfo)
        MyBase.Alter(objConfigUsuariosEmpresaInfo)
    Catch ex As Exception
           Throw
	End Try
End Sub 

''' <summary>
''' This overload builds an Info object holding only the three key values and delegates to the Info
''' overload, so both paths share one delete.
''' </summary>
Public Sub Delete(CodEmp_cfg As System.Int16 , Configuracao_cfg As System.String , Usuario_cfg As System.String)
    Try
        ValidaDELETE(CodEmp_cfg, Configuracao_cfg, Usuario_cfg)
        
        Dim objConfigUsuariosEmpresaInfo = New ConfigUsuariosEmpresaInfo
       	objConfigUsuariosEmpresaInfo.CodEmp_cfg = CodEmp_cfg
			objConfigUsuariosEmpresaInfo.Usuario_cfg = Usuario_cfg
			objConfigUsuariosEmpresaInfo.Configuracao_cfg = Configuracao_cfg
       	
       	Delete(objConfigUsuariosEmpresaInfo)
       Catch ex As Exception
           Throw
	End Try
End Sub

Public Sub Delete(objConfigUsuariosEmpresaInfo As ConfigUsuariosEmpresaInfo)
    Dim objConfigUsuariosEmpresa = New ConfigUsuariosEmpresa
    Try
        ValidaDELETE(objConfigUsuariosEmpresaInfo.CodEmp_cfg, objConfigUsuariosEmpresaInfo.Configuracao_cfg, objConfigUsuariosEmpresaInfo.Usuario_cfg)
        ' The base delete runs first. The block below only brings the rows already loaded in this
        ' entity into line with it.
        MyBase.Delete(objConfigUsuariosEmpresaInfo)
		If Me.RowCount <> 0 Then 
           	' Position and filter are saved because FindByPrimaryKey moves the cursor, and
           	' RestaurarPosicaoFiltro puts them back after the local row is removed.
           	Me.ArmazenarPosicaoEFiltro()
           
			' A fresh Info object carrying only the key is used for the search.
			Dim objConfigUsuariosEmpresaInfoAux As New ConfigUsuariosEmpresaInfo
			objConfigUsuariosEmpresaInfoAux.CodEmp_cfg = objConfigUsuariosEmpresaInfo.CodEmp_cfg
			objConfigUsuariosEmpresaInfoAux.Usuario_cfg = objConfigUsuariosEmpresaInfo.Usuario_cfg
			objConfigUsuariosEmpresaInfoAux.Configuracao_cfg = objConfigUsuariosEmpresaInfo.Configuracao_cfg
			Me.FindByPrimaryKey(objConfigUsuariosEmpresaInfoAux)
			If Me.DefaultView.EOF = False Then
				' The row is removed from the view, and the change is accepted at once for the
				' current row only.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

			Me.RestaurarPosicaoFiltro()
    	End If 
    Catch ex As Exception
           Throw
	End Try
End Sub

''' <summary>
''' GetInfoData copies the current row into a new Info object.
''' </summary>
Public Function GetInfoData() As ConfigUsuariosEmpresaInfo
	Dim objConfigUsuariosEmpresaInfo = New ConfigUsuariosEmpresaInfo()

	' An empty Info object is returned when EOF or BOF is true, which means there is no
	' current record.
	If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
			objConfigUsuariosEmpresaInfo.CodEmp_cfg = Me.CodEmp_cfg
			objConfigUsuariosEmpresaInfo.Usuario_cfg = Me.Usuario_cfg
			objConfigUsuariosEmpresaInfo.Configuracao_cfg = Me.Configuracao_cfg
			' Valor_cfg is left unset on the Info object when the column is NULL.
			If Not Me.IsColumnNull(ColumnNames.Valor_cfg) Then
			objConfigUsuariosEmpresaInfo.Valor_cfg = Me.Valor_cfg
		End If
	End If

	Return objConfigUsuariosEmpresaInfo
End Function

#End Region
End Class
