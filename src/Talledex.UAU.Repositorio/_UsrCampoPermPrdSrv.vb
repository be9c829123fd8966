' Maps the UsrCampoPermPrdSrv table onto a SqlClientEntity. Typed and string-form properties read
' and write the seven columns of the current row. LoadAll and LoadByPrimaryKey fill the rows, and
' the overridden command builders create ADO commands whose parameters come from the nested
' Parameters class, all keyed by the ColumnNames constants. Where, Aggregate and Joins are created
' on first use and feed conditions into the entity's Query, with per-column caches so a repeated
' property read reuses one condition. GetPrimaryKeyFields names the five key columns, and
' GetInfoData copies the current row into an UsrCampoPermPrdSrvInfo.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Partial Public MustInherit Class _UsrCampoPermPrdSrv
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the three command builders and
	''' the Where registrations read. It is set here so it is in place before any of them runs.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "UsrCampoPermPrdSrv"
	End Sub

#Region "AddNew Insert"

	''' <summary>
	''' Adds an empty row through SqlClientEntity without any validation; field checks exist only on
	''' the AddNew overload that takes an Info.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region	

#Region "Find Methods"

	''' <summary>
	''' Loads every row of the table with no parameters and returns the result of LoadFromSql. Here
	''' the table name is inserted without the brackets used by the other generated statements.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing

		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

	End Function

	''' <summary>
	''' Parameters are appended in the order Usuario, Campo, Tabela, Empresa, Prod, which matches
	''' GetDeleteCommand, even though the arguments arrive in the alphabetical order of
	''' GetPrimaryKeyFields. CriaDeclaracaoParametros turns the list into a text prefix placed
	''' before the SELECT, and the key condition from GetWherePrimaryKey is appended last.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Campo_ucp As String, Empresa_ucp As Short, Prod_ucp As Integer, Tabela_ucp As String, Usuario_ucp As String) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		parameters.Add(_UsrCampoPermPrdSrv.Parameters.Usuario_ucp, Usuario_ucp)
		parameters.Add(_UsrCampoPermPrdSrv.Parameters.Campo_ucp, Campo_ucp)
		parameters.Add(_UsrCampoPermPrdSrv.Parameters.Tabela_ucp, Tabela_ucp)
		parameters.Add(_UsrCampoPermPrdSrv.Parameters.Empresa_ucp, Empresa_ucp)
		parameters.Add(_UsrCampoPermPrdSrv.Parameters.Prod_ucp, Prod_ucp)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point wherePrimaryKey is still empty, so the text ends at "WHERE ". The
		' condition is fetched on the next line and joined on in the LoadFromSql call.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + wherePrimaryKey,parameters)
	End Function

#End Region	

#Region "Properties" 

	''' <summary>
	''' Creates the COM-visible column-name object on the first call and keeps it in the field
	''' below, so every later call returns the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As _UsrCampoPermPrdSrv.UsrCampoPermPrdSrvColumnNames
		If ( _UsrCampoPermPrdSrv_ColumnNamesCOM Is Nothing) Then 
			_UsrCampoPermPrdSrv_ColumnNamesCOM = New _UsrCampoPermPrdSrv.UsrCampoPermPrdSrvColumnNames()
		End If
		Return _UsrCampoPermPrdSrv_ColumnNamesCOM
	End Function
	
	Private _UsrCampoPermPrdSrv_ColumnNamesCOM As _UsrCampoPermPrdSrv.UsrCampoPermPrdSrvColumnNames = Nothing
	
	''' <summary>
	''' Typed accessors for the current row. Each one reads or writes its column through the base
	''' typed getter and setter, keyed by the matching ColumnNames constant.
	''' </summary>
	Public Overridable Property Usuario_ucp As String
		Get
			Return MyBase.GetString(ColumnNames.Usuario_ucp)
		End Get	
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Usuario_ucp, Value)
		End Set
	End Property

	Public Overridable Property Campo_ucp As String
		Get
			Return MyBase.GetString(ColumnNames.Campo_ucp)
		End Get	
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Campo_ucp, Value)
		End Set
	End Property

	Public Overridable Property Tabela_ucp As String
		Get
			Return MyBase.GetString(ColumnNames.Tabela_ucp)
		End Get	
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Tabela_ucp, Value)
		End Set
	End Property

	Public Overridable Property Empresa_ucp As Short
		Get
			Return MyBase.GetShort(ColumnNames.Empresa_ucp)
		End Get	
		Set(ByVal Value As Short)
			MyBase.SetShort(ColumnNames.Empresa_ucp, Value)
		End Set
	End Property

	Public Overridable Property Prod_ucp As Integer
		Get
			Return MyBase.GetInteger(ColumnNames.Prod_ucp)
		End Get	
		Set(ByVal Value As Integer)
			MyBase.SetInteger(ColumnNames.Prod_ucp, Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ucp As String
		Get
			Return MyBase.GetString(ColumnNames.UsrCad_ucp)
		End Get	
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.UsrCad_ucp, Value)
		End Set
	End Property

	Public Overridable Property DataCad_ucp As DateTime
		Get
			Return MyBase.GetDateTime(ColumnNames.DataCad_ucp)
		End Get	
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(ColumnNames.DataCad_ucp, Value)
		End Set
	End Property


	''' <summary>
	''' The string forms map a null column to an empty string in both directions. Reading a null
	''' column gives "", and assigning "" calls SetColumnNull instead of storing a value. Any other
	''' string goes through the base AsString converter and then through the typed property. For
	''' example, s_Prod_ucp = "" sets Prod_ucp null, and a later read of s_Prod_ucp returns "".
	''' </summary>
	Public Overridable Property s_Usuario_ucp As String
		Get
			If Me.IsColumnNull(ColumnNames.Usuario_ucp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Usuario_ucp)
			End If
		End Get	
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Usuario_ucp)
			Else
				Me.Usuario_ucp = MyBase.SetStringAsString(value)
			End If	
		End Set
	End Property

	Public Overridable Property s_Campo_ucp As String
		Get
			If Me.IsColumnNull(ColumnNames.Campo_ucp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Campo_ucp)
			End If
		End Get	
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Campo_ucp)
			Else
				Me.Campo_ucp = MyBase.SetStringAsString(value)
			End If	
		End Set
	End Property

	Public Overridable Property s_Tabela_ucp As String
		Get
			If Me.IsColumnNull(ColumnNames.Tabela_ucp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Tabela_ucp)
			End If
		End Get	
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tabela_ucp)
			Else
				Me.Tabela_ucp = MyBase.SetStringAsString(value)
			End If	
		End Set
	End Property

	''' <summary>
	''' Empresa_ucp is a Short, so its string form goes through GetShortAsString and
	''' SetShortAsString rather than the string converters used for the text columns.
	''' </summary>
	Public Overridable Property s_Empresa_ucp As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_ucp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(ColumnNames.Empresa_ucp)
			End If
		End Get	
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_ucp)
			Else
				Me.Empresa_ucp = MyBase.SetShortAsString(value)
			End If	
		End Set
	End Property

	Public Overridable Property s_Prod_ucp As String
		Get
			If Me.IsColumnNull(ColumnNames.Prod_ucp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(ColumnNames.Prod_ucp)
			End If
		End Get	
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Prod_ucp)
			Else
				Me.Prod_ucp = MyBase.SetIntegerAsString(value)
			End If	
		End Set
	End Property

	Public Overridable Property s_UsrCad_ucp As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_ucp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.UsrCad_ucp)
			End If
		End Get	
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_ucp)
			Else
				Me.UsrCad_ucp = MyBase.SetStringAsString(value)
			End If	
		End Set
	End Property

	Public Overridable Property s_DataCad_ucp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_ucp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(ColumnNames.DataCad_ucp)
			End If
		End Get	
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_ucp)
			Else
				Me.DataCad_ucp = MyBase.SetDateTimeAsString(value)
			End If	
		End Set
	End Property


    Private fields As MyFields = New MyFields()

    Private Class MyFields
        Property Usuario_ucp As Field
        Property Campo_ucp As Field
        Property Tabela_ucp As Field
        Property Empresa_ucp As Field
        Property Prod_ucp As Field
        Property UsrCad_ucp As Field
        Property DataCad_ucp As Field
    End Class

#End Region	
	
#Region "Where Clause"
	
	''' <summary>
	''' Builds equality conditions on this entity's columns. Each TearOff property registers a fresh
	''' condition on every read. Each property of the clause itself reads TearOff only once and then
	''' caches the result until WhereClauseReset, so the same condition can be configured through
	''' several reads.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause. Reading its properties directly bypasses the caches below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Usuario_ucp() As WhereParameter
				Get
					' Every read builds a new equality WhereParameter and registers it with the
					' entity's Query under QuerySource. Reading TearOff.Usuario_ucp twice
					' therefore adds two conditions on that column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_ucp, Parameters.Usuario_ucp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_ucp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Campo_ucp, Parameters.Campo_ucp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tabela_ucp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tabela_ucp, Parameters.Tabela_ucp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ucp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ucp, Parameters.Empresa_ucp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_ucp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_ucp, Parameters.Prod_ucp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ucp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ucp, Parameters.UsrCad_ucp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ucp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ucp, Parameters.DataCad_ucp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' TearOff is read only on the first access, so repeated reads of Where.Usuario_ucp return
		''' the same registered condition.
		''' </summary>
		Public ReadOnly Property Usuario_ucp() As WhereParameter 
			Get
				If _Usuario_ucp_W Is Nothing Then
					_Usuario_ucp_W = TearOff.Usuario_ucp
				End If
				Return _Usuario_ucp_W
			End Get
		End Property

		Public ReadOnly Property Campo_ucp() As WhereParameter 
			Get
				If _Campo_ucp_W Is Nothing Then
					_Campo_ucp_W = TearOff.Campo_ucp
				End If
				Return _Campo_ucp_W
			End Get
		End Property

		Public ReadOnly Property Tabela_ucp() As WhereParameter 
			Get
				If _Tabela_ucp_W Is Nothing Then
					_Tabela_ucp_W = TearOff.Tabela_ucp
				End If
				Return _Tabela_ucp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ucp() As WhereParameter 
			Get
				If _Empresa_ucp_W Is Nothing Then
					_Empresa_ucp_W = TearOff.Empresa_ucp
				End If
				Return _Empresa_ucp_W
			End Get
		End Property

		Public ReadOnly Property Prod_ucp() As WhereParameter 
			Get
				If _Prod_ucp_W Is Nothing Then
					_Prod_ucp_W = TearOff.Prod_ucp
				End If
				Return _Prod_ucp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ucp() As WhereParameter 
			Get
				If _UsrCad_ucp_W Is Nothing Then
					_UsrCad_ucp_W = TearOff.UsrCad_ucp
				End If
				Return _UsrCad_ucp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ucp() As WhereParameter 
			Get
				If _DataCad_ucp_W Is Nothing Then
					_DataCad_ucp_W = TearOff.DataCad_ucp
				End If
				Return _DataCad_ucp_W
			End Get
		End Property

		Private _Usuario_ucp_W As WhereParameter = Nothing
		Private _Campo_ucp_W As WhereParameter = Nothing
		Private _Tabela_ucp_W As WhereParameter = Nothing
		Private _Empresa_ucp_W As WhereParameter = Nothing
		Private _Prod_ucp_W As WhereParameter = Nothing
		Private _UsrCad_ucp_W As WhereParameter = Nothing
		Private _DataCad_ucp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the Query's where list together. Flushing alone would
		''' leave the cached properties returning parameters no longer in the query. Clearing the
		''' caches alone would leave the old conditions applied.
		''' </summary>
		Public Sub WhereClauseReset()

		_Usuario_ucp_W = Nothing
		_Campo_ucp_W = Nothing
		_Tabela_ucp_W = Nothing
		_Empresa_ucp_W = Nothing
		_Prod_ucp_W = Nothing
		_UsrCad_ucp_W = Nothing
		_DataCad_ucp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access; its caches last until WhereClauseReset.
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
	''' Mirrors WhereClause for aggregates. TearOff properties build a new AggregateParameter for a
	''' column and add it to the entity's Query on every read, while the properties below keep one
	''' per column. Unlike the where path, no operand or query source is passed.
	''' </summary>
	<ComVisible(False)>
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

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Usuario_ucp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_ucp, Parameters.Usuario_ucp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_ucp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_ucp, Parameters.Campo_ucp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tabela_ucp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tabela_ucp, Parameters.Tabela_ucp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ucp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ucp, Parameters.Empresa_ucp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_ucp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_ucp, Parameters.Prod_ucp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ucp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ucp, Parameters.UsrCad_ucp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ucp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ucp, Parameters.DataCad_ucp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Usuario_ucp() As AggregateParameter 
			Get
				' Kept per column until AggregateClauseReset, which also flushes the Query's
				' aggregate list.
				If _Usuario_ucp_W Is Nothing Then
					_Usuario_ucp_W = TearOff.Usuario_ucp
				End If
				Return _Usuario_ucp_W
			End Get
		End Property

		Public ReadOnly Property Campo_ucp() As AggregateParameter 
			Get
				If _Campo_ucp_W Is Nothing Then
					_Campo_ucp_W = TearOff.Campo_ucp
				End If
				Return _Campo_ucp_W
			End Get
		End Property

		Public ReadOnly Property Tabela_ucp() As AggregateParameter 
			Get
				If _Tabela_ucp_W Is Nothing Then
					_Tabela_ucp_W = TearOff.Tabela_ucp
				End If
				Return _Tabela_ucp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ucp() As AggregateParameter 
			Get
				If _Empresa_ucp_W Is Nothing Then
					_Empresa_ucp_W = TearOff.Empresa_ucp
				End If
				Return _Empresa_ucp_W
			End Get
		End Property

		Public ReadOnly Property Prod_ucp() As AggregateParameter 
			Get
				If _Prod_ucp_W Is Nothing Then
					_Prod_ucp_W = TearOff.Prod_ucp
				End If
				Return _Prod_ucp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ucp() As AggregateParameter 
			Get
				If _UsrCad_ucp_W Is Nothing Then
					_UsrCad_ucp_W = TearOff.UsrCad_ucp
				End If
				Return _UsrCad_ucp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ucp() As AggregateParameter 
			Get
				If _DataCad_ucp_W Is Nothing Then
					_DataCad_ucp_W = TearOff.DataCad_ucp
				End If
				Return _DataCad_ucp_W
			End Get
		End Property

		Private _Usuario_ucp_W As AggregateParameter = Nothing
		Private _Campo_ucp_W As AggregateParameter = Nothing
		Private _Tabela_ucp_W As AggregateParameter = Nothing
		Private _Empresa_ucp_W As AggregateParameter = Nothing
		Private _Prod_ucp_W As AggregateParameter = Nothing
		Private _UsrCad_ucp_W As AggregateParameter = Nothing
		Private _DataCad_ucp_W As AggregateParameter = Nothing

		''' <summary>
		''' Resetting the caches and flushing the Query are done together so neither side keeps
		''' parameters the other has dropped.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Usuario_ucp_W = Nothing
		_Campo_ucp_W = Nothing
		_Tabela_ucp_W = Nothing
		_Empresa_ucp_W = Nothing
		_Prod_ucp_W = Nothing
		_UsrCad_ucp_W = Nothing
		_DataCad_ucp_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first access and kept for the entity's lifetime.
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
	''' Builds a positional INSERT from the parameter list. Each parameter name loses its "@" and is
	''' bracketed as a column, and each gets one "?" placeholder. With the seven parameters from
	''' CreateParameters the text is INSERT INTO [UsrCampoPermPrdSrv]
	''' ([Usuario_ucp],[Campo_ucp],...,[DataCad_ucp]) VALUES (?,?,?,?,?,?,?), so values bind by
	''' position in that order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim c As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		CreateParameters(cmd)
	
		For Each p As Parameter In cmd.Parameters
			c.Append("[")
			c.Append(p.Name.Replace("@", ""))
			c.Append("]")
			c.Append(",")
			
			values.Append("?")
			values.Append(",")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma from each builder. This relies on
		' CreateParameters having appended at least one parameter, and it appends seven.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, c.ToString(0, c.Length-1), values.ToString(0, values.Length - 1))
		
		Return cmd

	End Function	
	
	''' <summary>
	''' Uses the same seven parameters in the same order as the insert. The statement text comes
	''' from GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		CreateParameters(cmd)
	
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters) 
	
		Return cmd
		
	End Function	
	
	''' <summary>
	''' Only the five key parameters are appended, in the order LoadByPrimaryKey uses, so UsrCad_ucp
	''' and DataCad_ucp take no part in a delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sql As StringBuilder = New StringBuilder()
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Usuario_ucp)		
		cmd.Parameters.Append(Parameters.Campo_ucp)		
		cmd.Parameters.Append(Parameters.Tabela_ucp)		
		cmd.Parameters.Append(Parameters.Empresa_ucp)		
		cmd.Parameters.Append(Parameters.Prod_ucp)		

		' The declaration text from CriaDeclaracaoParametros is assigned first and the DELETE is
		' appended after it, so the declarations always come before the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' This order sets both the INSERT column list and its placeholder order, and it is the order
	''' the update command receives.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.Usuario_ucp)
		cmd.Parameters.Append(Parameters.Campo_ucp)
		cmd.Parameters.Append(Parameters.Tabela_ucp)
		cmd.Parameters.Append(Parameters.Empresa_ucp)
		cmd.Parameters.Append(Parameters.Prod_ucp)
		cmd.Parameters.Append(Parameters.UsrCad_ucp)
		cmd.Parameters.Append(Parameters.DataCad_ucp)

	End Sub
	
	''' <summary>
	''' Names the five key columns in alphabetical order: Campo, Empresa, Prod, Tabela, Usuario.
	''' UsrCad_ucp and DataCad_ucp are not part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String() 
		Return New String() { ColumnNames.Campo_ucp, ColumnNames.Empresa_ucp, ColumnNames.Prod_ucp, ColumnNames.Tabela_ucp, ColumnNames.Usuario_ucp }
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. For
	''' example, Index 3 steps three times and lands on the fourth row. An Index of 0 or less stays
	''' on the first row. An Index at or beyond RowCount steps RowCount - 1 times, which ends on
	''' the last row.
	''' </summary>
	Public Sub Item(ByVal [Index] As Integer)

		If [Index] >= Me.RowCount Then
			Me.Rewind()
			' With no rows, any Index of 0 or more takes this branch, and the loop from 0 To -2
			' runs zero times, leaving the cursor just rewound.
			For x As Integer = 0 To Me.RowCount - 2

				Me.MoveNext()

			Next
		ElseIf [Index] <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For x As Integer = 0 To [Index] - 1

				Me.MoveNext()

			Next
		End If

	End Sub

	''' <summary>
	''' The JoinsProxy is created once and passed to Query.SetJoins at that moment, so joins added
	''' through any later read of Joins reach the same query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy 
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every lookup, so the cached
	''' conditions in this object belong to that instance. The conditions themselves live in the
	''' JoinParameter's JoinConditions dictionary and are found again there by key.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause 

		Public Sub New(byval JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public Sub AddResultColumn(Byval ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Clears the dictionary and every cached condition together, so a cached property cannot
		''' return a condition that is no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Usuario_ucp_J = Nothing
			Me._Campo_ucp_J = Nothing
			Me._Tabela_ucp_J = Nothing
			Me._Empresa_ucp_J = Nothing
			Me._Prod_ucp_J = Nothing
			Me._UsrCad_ucp_J = Nothing
			Me._DataCad_ucp_J = Nothing
		End Sub

		Public Function AddJoinCondition(Byval FromJoinClause As JoinClause, byval ColumnParameter As UAUADODB.Parameter, Optional byval Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim theCondition As JoinCondition
			Dim ColumnToJoin As String
			If FromJoinClause Is Nothing Then
				ColumnToJoin = ColumnParameter.Name.Replace("@","")
			Else
				ColumnToJoin = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			If (Me._joinparameter.JoinConditions.ContainsKey(ColumnToJoin)) Then
				theCondition = Me._joinparameter.JoinConditions(ColumnToJoin)
			Else
				theCondition = New JoinCondition(ColumnToJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(theCondition)
			End If
			Return theCondition
		End Function


		''' <summary>
		''' Reads TearOff once per JoinClause instance and keeps the result.
		''' </summary>
		Public ReadOnly Property Usuario_ucp() As JoinCondition 
		 Get
                If _Usuario_ucp_J Is Nothing Then
                    _Usuario_ucp_J = TearOff.Usuario_ucp
                End If
                Return _Usuario_ucp_J
           End Get
		End Property


		Public ReadOnly Property Campo_ucp() As JoinCondition 
		 Get
                If _Campo_ucp_J Is Nothing Then
                    _Campo_ucp_J = TearOff.Campo_ucp
                End If
                Return _Campo_ucp_J
           End Get
		End Property


		Public ReadOnly Property Tabela_ucp() As JoinCondition 
		 Get
                If _Tabela_ucp_J Is Nothing Then
                    _Tabela_ucp_J = TearOff.Tabela_ucp
                End If
                Return _Tabela_ucp_J
           End Get
		End Property


		Public ReadOnly Property Empresa_ucp() As JoinCondition 
		 Get
                If _Empresa_ucp_J Is Nothing Then
                    _Empresa_ucp_J = TearOff.Empresa_ucp
                End If
                Return _Empresa_ucp_J
           End Get
		End Property


		Public ReadOnly Property Prod_ucp() As JoinCondition 
		 Get
                If _Prod_ucp_J Is Nothing Then
                    _Prod_ucp_J = TearOff.Prod_ucp
                End If
                Return _Prod_ucp_J
           End Get
		End Property


		Public ReadOnly Property UsrCad_ucp() As JoinCondition 
		 Get
                If _UsrCad_ucp_J Is Nothing Then
                    _UsrCad_ucp_J = TearOff.UsrCad_ucp
                End If
                Return _UsrCad_ucp_J
           End Get
		End Property


		Public ReadOnly Property DataCad_ucp() As JoinCondition 
		 Get
                If _DataCad_ucp_J Is Nothing Then
                    _DataCad_ucp_J = TearOff.DataCad_ucp
                End If
                Return _DataCad_ucp_J
           End Get
		End Property
			
		''' <summary>
		''' Built over the same JoinParameter this clause wraps, so its conditions land in the same
		''' dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
			''' <summary>
			''' Each column reuses the condition stored under its bare ColumnNames key, the same
			''' text AddJoinCondition uses as its key when given no FromJoinClause. If no condition
			''' is stored, it creates an equality condition with "UsrCampoPermPrdSrv" as its last
			''' argument and adds it.
			''' </summary>
			Public ReadOnly Property Usuario_ucp() As JoinCondition
			 Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Usuario_ucp)) then
						where = Me._clause.JoinConditions(ColumnNames.Usuario_ucp)
					Else 
						where = new JoinCondition(ColumnNames.Usuario_ucp, Parameters.Usuario_ucp, "", WhereParameter.Operand.Equal, False, Nothing, "UsrCampoPermPrdSrv")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
			   End Get
			End Property
				

			Public ReadOnly Property Campo_ucp() As JoinCondition
			 Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Campo_ucp)) then
						where = Me._clause.JoinConditions(ColumnNames.Campo_ucp)
					Else 
						where = new JoinCondition(ColumnNames.Campo_ucp, Parameters.Campo_ucp, "", WhereParameter.Operand.Equal, False, Nothing, "UsrCampoPermPrdSrv")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
			   End Get
			End Property
				

			Public ReadOnly Property Tabela_ucp() As JoinCondition
			 Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Tabela_ucp)) then
						where = Me._clause.JoinConditions(ColumnNames.Tabela_ucp)
					Else 
						where = new JoinCondition(ColumnNames.Tabela_ucp, Parameters.Tabela_ucp, "", WhereParameter.Operand.Equal, False, Nothing, "UsrCampoPermPrdSrv")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
			   End Get
			End Property
				

			Public ReadOnly Property Empresa_ucp() As JoinCondition
			 Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ucp)) then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_ucp)
					Else 
						where = new JoinCondition(ColumnNames.Empresa_ucp, Parameters.Empresa_ucp, "", WhereParameter.Operand.Equal, False, Nothing, "UsrCampoPermPrdSrv")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
			   End Get
			End Property
				

			Public ReadOnly Property Prod_ucp() As JoinCondition
			 Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_ucp)) then
						where = Me._clause.JoinConditions(ColumnNames.Prod_ucp)
					Else 
						where = new JoinCondition(ColumnNames.Prod_ucp, Parameters.Prod_ucp, "", WhereParameter.Operand.Equal, False, Nothing, "UsrCampoPermPrdSrv")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
			   End Get
			End Property
				

			Public ReadOnly Property UsrCad_ucp() As JoinCondition
			 Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ucp)) then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_ucp)
					Else 
						where = new JoinCondition(ColumnNames.UsrCad_ucp, Parameters.UsrCad_ucp, "", WhereParameter.Operand.Equal, False, Nothing, "UsrCampoPermPrdSrv")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
			   End Get
			End Property
				

			Public ReadOnly Property DataCad_ucp() As JoinCondition
			 Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ucp)) then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_ucp)
					Else 
						where = new JoinCondition(ColumnNames.DataCad_ucp, Parameters.DataCad_ucp, "", WhereParameter.Operand.Equal, False, Nothing, "UsrCampoPermPrdSrv")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
			   End Get
			End Property
				

			Private _clause as JoinParameter
		End Class
		
		
		Private _Usuario_ucp_J As JoinCondition = Nothing
		Private _Campo_ucp_J As JoinCondition = Nothing
		Private _Tabela_ucp_J As JoinCondition = Nothing
		Private _Empresa_ucp_J As JoinCondition = Nothing
		Private _Prod_ucp_J As JoinCondition = Nothing
		Private _UsrCad_ucp_J As JoinCondition = Nothing
		Private _DataCad_ucp_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The indexer returns a new JoinClause for a known alias and Nothing for an unknown one, so
	''' callers must check the result before using it.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		
		Default Public ReadOnly Property [Default](ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

#Region "ENUM"

#End Region

#Region "Parameters"
	''' <summary>
	''' Each property read returns the result of a new CriaADODBAParameter call with the column's
	''' SQL type and size: 8 for Usuario_ucp and UsrCad_ucp, 100 for Campo_ucp and Tabela_ucp, and 0
	''' for the SmallInt, Int and DateTime columns. The names carry the "@" that GetInsertCommand
	''' and AddJoinCondition strip to recover column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
		Public Shared ReadOnly Property Usuario_ucp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_ucp", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Campo_ucp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Campo_ucp", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Tabela_ucp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tabela_ucp", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_ucp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ucp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Prod_ucp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_ucp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ucp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ucp", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ucp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ucp", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region	

''' <summary>
''' COM-exposed counterpart of ColumnNames. Each read-only property returns the matching constant,
''' so COM clients, for which ColumnNames is not visible, get the same strings through
''' ColumnNamesCOM.
''' </summary>
<ComClass()> _
Public Class UsrCampoPermPrdSrvColumnNames

		Public ReadOnly Property Usuario_ucp As String
			Get
				Return ColumnNames.Usuario_ucp
			End Get
		End Property

		Public ReadOnly Property Campo_ucp As String
			Get
				Return ColumnNames.Campo_ucp
			End Get
		End Property

		Public ReadOnly Property Tabela_ucp As String
			Get
				Return ColumnNames.Tabela_ucp
			End Get
		End Property

		Public ReadOnly Property Empresa_ucp As String
			Get
				Return ColumnNames.Empresa_ucp
			End Get
		End Property

		Public ReadOnly Property Prod_ucp As String
			Get
				Return ColumnNames.Prod_ucp
			End Get
		End Property

		Public ReadOnly Property UsrCad_ucp As String
			Get
				Return ColumnNames.UsrCad_ucp
			End Get
		End Property

		Public ReadOnly Property DataCad_ucp As String
			Get
				Return ColumnNames.DataCad_ucp
			End Get
		End Property

End Class

#Region "Column_Names"
	''' <summary>
	''' Each constant equals its column's name. These constants are the keys used by the typed and
	''' string properties, the null checks, the where, aggregate and join parameters, and
	''' GetPrimaryKeyFields.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames 
		
		Public Const Usuario_ucp As String = "Usuario_ucp"
		Public Const Campo_ucp As String = "Campo_ucp"
		Public Const Tabela_ucp As String = "Tabela_ucp"
		Public Const Empresa_ucp As String = "Empresa_ucp"
		Public Const Prod_ucp As String = "Prod_ucp"
		Public Const UsrCad_ucp As String = "UsrCad_ucp"
		Public Const DataCad_ucp As String = "DataCad_ucp"

	End Class
#End Region	

#Region "ItemStructure"

	''' <summary>
	''' Copies the current row into a new Info. With no current row, where EOF or BOF is true, the
	''' Info keeps every field at its default.
	''' </summary>
	Public Function GetInfoData() As UsrCampoPermPrdSrvInfo
		Dim objUsrCampoPermPrdSrvInfo As New UsrCampoPermPrdSrvInfo()
		If Not(Me.DefaultView.EOF) AndAlso Not(Me.DefaultView.BOF)Then
			objUsrCampoPermPrdSrvInfo.Usuario_ucp = Me.Usuario_ucp
			objUsrCampoPermPrdSrvInfo.Campo_ucp = Me.Campo_ucp
			objUsrCampoPermPrdSrvInfo.Tabela_ucp = Me.Tabela_ucp
			objUsrCampoPermPrdSrvInfo.Empresa_ucp = Me.Empresa_ucp
			objUsrCampoPermPrdSrvInfo.Prod_ucp = Me.Prod_ucp
			objUsrCampoPermPrdSrvInfo.UsrCad_ucp = Me.UsrCad_ucp
			objUsrCampoPermPrdSrvInfo.DataCad_ucp = Me.DataCad_ucp
		End If
		Return objUsrCampoPermPrdSrvInfo
	End Function

#End Region	

End Class
